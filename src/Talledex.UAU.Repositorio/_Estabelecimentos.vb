' Maps the Estabelecimentos table onto an entity that loads rows, exposes each column through a
' typed property and a string property, and writes rows back through parameterized ADODB commands.
' Data arrives from an EstabelecimentosInfo object through AddNew, Insert or Alter after a NOT
' NULL check, goes into the current row, and comes back out through GetInfoData. The nested Where,
' Aggregate and Join classes add parameters to the entity's shared Query object at the moment
' their properties are read, so reading a property is what adds a condition. Their reset methods
' have to clear both their own caches and the Query. Insert treats Num_est as the identity column
' and expects its parameter to be appended last, so that the trailing placeholder receives
' SCOPE_IDENTITY().
Option Explicit On
Imports System.Data
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


'  <summary>
'  Strongly-typed collection for the EstabelecimentosInfo class.
'  </summary>
Public MustInherit Class _Estabelecimentos
	Inherits SqlClientEntity


		'  Aggregate columns fields and properties
		Private fields As New MyFields
    ''' <summary>
    ''' Created on the first read of Where and then kept for the life of the instance, so every
    ''' filter built through Where goes into the same clause object and the same Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on the first read of Aggregate and then reused, in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also the only point where it is handed to
    ''' Query.SetJoins. Replacing this field directly would leave the Query holding the old list.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing


#Region "Extended Properties"


    ''' <summary>
    ''' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the insert and delete commands
    ''' and every where tear-off build their SQL from, so it has to be set before any of them runs.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "Estabelecimentos"

    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Sends "SELECT * FROM Estabelecimentos" without parameters, so the loaded rows are every row
    ''' of the table, in whatever order the server returns them.
    ''' </summary>
    Public Function LoadAll() As Boolean


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function

    ''' <summary>
    ''' Builds a parameterized SELECT for one key value and loads it through the base class. The
    ''' result is the Boolean that LoadFromSql returns for that statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( ByVal Num_est As Short) As Boolean

        Dim listaParametros As Collections.Specialized.ListDictionary = Nothing
        Dim strWherePrimaryKey As String = ""

        listaParametros = New Collections.Specialized.ListDictionary()

        listaParametros.Add(_Estabelecimentos.Parameters.Num_est, Num_est)


        ' The text built from the parameter list is placed in front of the SELECT, so the
        ' statement and whatever CriaDeclaracaoParametros produces go to the server as one batch.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' strWherePrimaryKey is still "" here, so this line ends the text with "WHERE ". The key
        ' condition is added only when the two strings are joined in the return statement below.
        strSQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
        ' The key condition comes from the base class and is built from GetPrimaryKeyFields, which
        ' names only Num_est. It has to match the single entry placed in listaParametros.
        strWherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' The same ListDictionary that produced the prefix is passed again, so the Num_est value
        ' in it is the one bound when the query runs.
        Return MyBase.LoadFromSql(strSQL + strWherePrimaryKey, listaParametros)


    End Function

    Private _columnNamesCOM As EstabelecimentosColumnNames

    ''' <summary>
    ''' Each instance creates one EstabelecimentosColumnNames object on first use and returns that
    ''' same object afterwards. It gives COM callers column names that they cannot reach through the
    ''' ComVisible(False) ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As EstabelecimentosColumnNames
        If (_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New EstabelecimentosColumnNames
        End If
        Return _columnNamesCOM
    End Function

#End Region

#Region "Column Properties"
    ''' <summary>
    ''' Each typed column property reads and writes the current row through GetField, which receives
    ''' the matching MyFields entry together with the column name. All of them therefore act on
    ''' whichever row the cursor is on at that moment.
    ''' </summary>
    Public Overridable Property Num_est() As Short
        Get
            Return MyBase.GetShort(Me.GetField(fields.Num_est, "Num_est"))
        End Get
        Set
            MyBase.SetShort(Me.GetField(fields.Num_est, "Num_est"), value)
        End Set
    End Property

    Public Overridable Property Conta_est() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Conta_est, "Conta_est"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.Conta_est, "Conta_est"), value)
        End Set
    End Property

    Public Overridable Property Banco_est() As Short
        Get
            Return MyBase.GetShort(Me.GetField(fields.Banco_est, "Banco_est"))
        End Get
        Set
            MyBase.SetShort(Me.GetField(fields.Banco_est, "Banco_est"), value)
        End Set
    End Property

    Public Overridable Property Empresa_est() As Short
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_est, "Empresa_est"))
        End Get
        Set
            MyBase.SetShort(Me.GetField(fields.Empresa_est, "Empresa_est"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumAdq_est and AtInat_est are Byte properties backed by TinyInt parameters, so only values
    ''' from 0 to 255 fit in them.
    ''' </summary>
    Public Overridable Property NumAdq_est() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.NumAdq_est, "NumAdq_est"))
        End Get
        Set
            MyBase.SetByte(Me.GetField(fields.NumAdq_est, "NumAdq_est"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_est() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrCad_est, "UsrCad_est"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.UsrCad_est, "UsrCad_est"), value)
        End Set
    End Property

    Public Overridable Property CodEstab_est() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.CodEstab_est, "CodEstab_est"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.CodEstab_est, "CodEstab_est"), value)
        End Set
    End Property

    Public Overridable Property Descr_est() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Descr_est, "Descr_est"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.Descr_est, "Descr_est"), value)
        End Set
    End Property

    Public Overridable Property TokenIntegracao_est() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.TokenIntegracao_est, "TokenIntegracao_est"))
        End Get
        Set
            MyBase.SetString(Me.GetField(fields.TokenIntegracao_est, "TokenIntegracao_est"), value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_est is an ordinary DateTime. ValidaDadosNotNull treats its default value, midnight
    ''' on 1 January of year 1, as missing.
    ''' </summary>
    Public Overridable Property DataCad_est() As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataCad_est, "DataCad_est"))
        End Get
        Set
            MyBase.SetDateTime(Me.GetField(fields.DataCad_est, "DataCad_est"), value)
        End Set
    End Property

    Public Overridable Property AtInat_est() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.AtInat_est, "AtInat_est"))
        End Get
        Set
            MyBase.SetByte(Me.GetField(fields.AtInat_est, "AtInat_est"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumProduto_est is the only column that AddNew and GetInfoData check with IsColumnNull before
    ''' copying, so a null in this column survives the round trip between the entity and the info
    ''' object.
    ''' </summary>
    Public Overridable Property NumProduto_est() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumProduto_est, "NumProduto_est"))
        End Get
        Set
            MyBase.SetInteger(Me.GetField(fields.NumProduto_est, "NumProduto_est"), value)
        End Set
    End Property

#End Region

#Region "String Property Definitions"

    ''' <summary>
    ''' Each s_ property gives a text view of a column. A null column reads as String.Empty, and
    ''' assigning String.Empty stores a null instead of converting. For example, s_Banco_est = ""
    ''' nulls Banco_est, while s_Banco_est = "12" converts the text to the Short 12 and stores it.
    ''' </summary>
    Public Overridable Property s_Num_est() As String
        Get
            If IsColumnNull("Num_est") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.Num_est, "Num_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_est")
            Else
                ' A non-empty value is converted by the base helper and then assigned through the
                ' typed property, so it takes the same GetField path as a direct assignment to
                ' Num_est.
                Me.Num_est = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Conta_est() As String
        Get
            If IsColumnNull("Conta_est") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Conta_est, "Conta_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Conta_est")
            Else
                ' For string columns the text still goes through SetStringAsString. An empty
                ' string can never be stored through this property, because String.Empty always
                ' becomes a null.
                Me.Conta_est = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_est() As String
        Get
            If IsColumnNull("Banco_est") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.Banco_est, "Banco_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Banco_est")
            Else
                Me.Banco_est = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_est() As String
        Get
            If IsColumnNull("Empresa_est") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_est, "Empresa_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_est")
            Else
                Me.Empresa_est = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAdq_est() As String
        Get
            If IsColumnNull("NumAdq_est") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(fields.NumAdq_est, "NumAdq_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumAdq_est")
            Else
                Me.NumAdq_est = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_est() As String
        Get
            If IsColumnNull("UsrCad_est") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_est, "UsrCad_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_est")
            Else
                Me.UsrCad_est = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEstab_est() As String
        Get
            If IsColumnNull("CodEstab_est") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.CodEstab_est, "CodEstab_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("CodEstab_est")
            Else
                Me.CodEstab_est = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_est() As String
        Get
            If IsColumnNull("Descr_est") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Descr_est, "Descr_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Descr_est")
            Else
                Me.Descr_est = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TokenIntegracao_est() As String
        Get
            If IsColumnNull("TokenIntegracao_est") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.TokenIntegracao_est, "TokenIntegracao_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("TokenIntegracao_est")
            Else
                Me.TokenIntegracao_est = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_est() As String
        Get
            If IsColumnNull("DataCad_est") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_est, "DataCad_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_est")
            Else
                ' The text is turned into a DateTime by SetDateTimeAsString. An empty string
                ' becomes a null rather than the default date that ValidaDadosNotNull rejects.
                Me.DataCad_est = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_est() As String
        Get
            If IsColumnNull("AtInat_est") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(fields.AtInat_est, "AtInat_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("AtInat_est")
            Else
                Me.AtInat_est = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProduto_est() As String
        Get
            If IsColumnNull("NumProduto_est") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumProduto_est, "NumProduto_est"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("NumProduto_est")
            Else
                Me.NumProduto_est = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Returns the one WhereClause of this entity, which is created on first access. Conditions
    ''' read from it stay on the Query until WhereClauseReset flushes them.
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
    ''' Returns the one AggregateClause of this entity, which is created on first access. Parameters
    ''' read from it stay on the Query until AggregateClauseReset flushes them.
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

#Region "Fetch By Identity Functions"
#End Region

#Region "Insert & Update"


    ''' <summary>
    ''' Builds an INSERT that lists every column except Num_est, then a SELECT that writes
    ''' SCOPE_IDENTITY() into an output parameter. The identity the server generates thus comes back
    ''' on the Num_est parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim strSQL As New StringBuilder
        Dim strParameters As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' create insert command
        CreateParameters(cmd)
        ' The parameters are walked in the order CreateParameters appended them. Each one other
        ' than Num_est adds "[Name]," to the column list and "?," to the values list, so the 11
        ' remaining columns produce 11 placeholders in the same order as the parameters.
        For Each oParameter As Parameter In cmd.Parameters
            If oParameter.Name = _Estabelecimentos.Parameters.Num_est.Name Then
                Continue For
            End If
            strSQL.Append("[")
            strSQL.Append(oParameter.Name.Replace("@", ""))
            strSQL.Append("],")

            strParameters.Append("?,")
        Next oParameter


        ' An Identity Autonumber Field Has Been Detected - Append the SQL needed to retrieve it.
        Dim oPrimaryKey As New ParameterClass
        ' Num_est is fetched from the command by its parameter name and switched to output. It
        ' stays in the collection as the last positional parameter.
        oPrimaryKey = cmd.Parameters(_Estabelecimentos.Parameters.Num_est.Name)
        oPrimaryKey.Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list. The fourth format
        ' argument is a literal "?", so the statement ends with a twelfth placeholder, which lines
        ' up with Num_est only because that parameter is appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?"})


        Return cmd

    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base class GetSQLUpdate, which receives the full parameter
    ''' collection, Num_est included, in the order that CreateParameters sets.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' create update command
        CreateParameters(cmd)

        ' The parameters must already be in the command at this point, because GetSQLUpdate builds
        ' the statement from cmd.Parameters.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE that binds only Num_est. The base class supplies the key condition, and the
    ''' parameter declaration text is built from the command itself.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sb As New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Num_est)
        ' The text produced from the command's parameters becomes the start of CommandText, and
        ' the DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The condition comes from GetWherePrimaryKey, which builds on GetPrimaryKeyFields, so
        ' Num_est is the only column that restricts the delete.
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, with Num_est last. GetInsertCommand depends on that last
    ''' position so the SCOPE_IDENTITY placeholder binds to Num_est, so a new column has to go
    ''' before Num_est in this list.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Conta_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Banco_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Empresa_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.NumAdq_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.UsrCad_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.CodEstab_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Descr_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.TokenIntegracao_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.DataCad_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.AtInat_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.NumProduto_est)
        cmd.Parameters.Append(_Estabelecimentos.Parameters.Num_est)

    End Sub

#End Region

#Region "Table Name"


    ''' <summary>
    ''' Num_est is the only key column. LoadByPrimaryKey, the delete command and the lookups by key
    ''' all work from this one column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_est"}
    End Function

    ''' <summary>
    ''' The identity column is the same Num_est, which agrees with GetInsertCommand leaving it out
    ''' of the column list and reading it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_est"
    End Function


#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, with the column's name, SQL
    ''' type and size. The "@" prefix on these names is stripped wherever a column name is needed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_est() As Parameter
            Get
                ' Numeric and date parameters are created with a size of 0, while the VarChar ones
                ' carry their maximum length, for example 20 for Conta_est and 8 for UsrCad_est.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_est", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_est", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_est", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_est", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAdq_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAdq_est", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_est", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodEstab_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEstab_est", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Descr_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_est", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property TokenIntegracao_est() As Parameter
            Get
                ' The size given for the Text column is 2147483647, which is Integer.MaxValue.
                Return UAUADODBUtil.CriaADODBAParameter("@TokenIntegracao_est", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_est", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_est", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProduto_est() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProduto_est", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Each property returns the constant with the same name from ColumnNames, so both classes
    ''' always give the same column names.
    ''' </summary>
    <ComClass()> _
    Public Class EstabelecimentosColumnNames


        Public ReadOnly Property Num_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.Num_est
            End Get
        End Property
        Public ReadOnly Property Conta_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.Conta_est
            End Get
        End Property
        Public ReadOnly Property Banco_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.Banco_est
            End Get
        End Property
        Public ReadOnly Property Empresa_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.Empresa_est
            End Get
        End Property
        Public ReadOnly Property NumAdq_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.NumAdq_est
            End Get
        End Property
        Public ReadOnly Property UsrCad_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.UsrCad_est
            End Get
        End Property
        Public ReadOnly Property CodEstab_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.CodEstab_est
            End Get
        End Property
        Public ReadOnly Property Descr_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.Descr_est
            End Get
        End Property
        Public ReadOnly Property TokenIntegracao_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.TokenIntegracao_est
            End Get
        End Property
        Public ReadOnly Property DataCad_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.DataCad_est
            End Get
        End Property
        Public ReadOnly Property AtInat_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.AtInat_est
            End Get
        End Property
        Public ReadOnly Property NumProduto_est() As String
            Get
                Return _Estabelecimentos.ColumnNames.NumProduto_est
            End Get
        End Property

    End Class
    ''' <summary>
    ''' These constants are the same column names that the typed properties and IsColumnNull use as
    ''' literals, so a renamed column has to change both places.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_est As String = "Num_est"
        Public Const Conta_est As String = "Conta_est"
        Public Const Banco_est As String = "Banco_est"
        Public Const Empresa_est As String = "Empresa_est"
        Public Const NumAdq_est As String = "NumAdq_est"
        Public Const UsrCad_est As String = "UsrCad_est"
        Public Const CodEstab_est As String = "CodEstab_est"
        Public Const Descr_est As String = "Descr_est"
        Public Const TokenIntegracao_est As String = "TokenIntegracao_est"
        Public Const DataCad_est As String = "DataCad_est"
        Public Const AtInat_est As String = "AtInat_est"
        Public Const NumProduto_est As String = "NumProduto_est"

    End Class

    ''' <summary>
    ''' Holds one Field per column. The holders are passed to GetField together with the column name
    ''' by every typed property and s_ property.
    ''' </summary>
    Private Class MyFields
        Public Property Num_est() As Field
        Public Property Conta_est() As Field
        Public Property Banco_est() As Field
        Public Property Empresa_est() As Field
        Public Property NumAdq_est() As Field
        Public Property UsrCad_est() As Field
        Public Property CodEstab_est() As Field
        Public Property Descr_est() As Field
        Public Property TokenIntegracao_est() As Field
        Public Property DataCad_est() As Field
        Public Property AtInat_est() As Field
        Public Property NumProduto_est() As Field
    End Class


#Region "Where Clause"
    ''' <summary>
    ''' Builds filters on the entity's Query. The properties of this class cache one WhereParameter
    ''' per column, while TearOff gives a fresh parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Every property read here creates a new WhereParameter and registers it. Reading
        ''' TearOff.Conta_est twice therefore adds two separate conditions on Conta_est.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


#Region "WhereParameter TearOff's"
            Public ReadOnly Property Num_est() As WhereParameter
                Get
                    ' The new condition uses the column name, a new parameter for that column and
                    ' the Equal operand. A caller can still change it through the returned object
                    ' before the query runs.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_est, Parameters.Num_est, WhereParameter.Operand.Equal)
                    ' The condition is registered on the entity's Query under QuerySource, so it
                    ' becomes part of the next query that this Query builds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_est, Parameters.Conta_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_est, Parameters.Banco_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_est, Parameters.Empresa_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAdq_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAdq_est, Parameters.NumAdq_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_est, Parameters.UsrCad_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstab_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEstab_est, Parameters.CodEstab_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_est, Parameters.Descr_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TokenIntegracao_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TokenIntegracao_est, Parameters.TokenIntegracao_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_est, Parameters.DataCad_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_est, Parameters.AtInat_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProduto_est() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProduto_est, Parameters.NumProduto_est, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


#End Region

            ''' <summary>
            ''' This is the owning WhereClause, whose _entity gives this tear-off access to the
            ''' Query it adds conditions to.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Holds the entity whose Query all conditions go to. Both the tear-off and
        ''' WhereClauseReset reach the Query through this reference.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
            End Sub
        
        ''' <summary>
        ''' The tear-off is created on first use and then shared by all the cached properties of
        ''' this clause.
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
        ''' <summary>
        ''' The first read gets a condition from the tear-off, which registers it, and caches it.
        ''' Later reads return that same object, so reading Where.Num_est twice still adds only one
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Num_est() As WhereParameter 
            Get
                If _Num_est_W Is Nothing Then
                    _Num_est_W = TearOff.Num_est
                End If
                Return _Num_est_W
            End Get
        End Property

        Public ReadOnly Property Conta_est() As WhereParameter 
            Get
                If _Conta_est_W Is Nothing Then
                    _Conta_est_W = TearOff.Conta_est
                End If
                Return _Conta_est_W
            End Get
        End Property

        Public ReadOnly Property Banco_est() As WhereParameter 
            Get
                If _Banco_est_W Is Nothing Then
                    _Banco_est_W = TearOff.Banco_est
                End If
                Return _Banco_est_W
            End Get
        End Property

        Public ReadOnly Property Empresa_est() As WhereParameter 
            Get
                If _Empresa_est_W Is Nothing Then
                    _Empresa_est_W = TearOff.Empresa_est
                End If
                Return _Empresa_est_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_est() As WhereParameter 
            Get
                If _NumAdq_est_W Is Nothing Then
                    _NumAdq_est_W = TearOff.NumAdq_est
                End If
                Return _NumAdq_est_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_est() As WhereParameter 
            Get
                If _UsrCad_est_W Is Nothing Then
                    _UsrCad_est_W = TearOff.UsrCad_est
                End If
                Return _UsrCad_est_W
            End Get
        End Property

        Public ReadOnly Property CodEstab_est() As WhereParameter 
            Get
                If _CodEstab_est_W Is Nothing Then
                    _CodEstab_est_W = TearOff.CodEstab_est
                End If
                Return _CodEstab_est_W
            End Get
        End Property

        Public ReadOnly Property Descr_est() As WhereParameter 
            Get
                If _Descr_est_W Is Nothing Then
                    _Descr_est_W = TearOff.Descr_est
                End If
                Return _Descr_est_W
            End Get
        End Property

        Public ReadOnly Property TokenIntegracao_est() As WhereParameter 
            Get
                If _TokenIntegracao_est_W Is Nothing Then
                    _TokenIntegracao_est_W = TearOff.TokenIntegracao_est
                End If
                Return _TokenIntegracao_est_W
            End Get
        End Property

        Public ReadOnly Property DataCad_est() As WhereParameter 
            Get
                If _DataCad_est_W Is Nothing Then
                    _DataCad_est_W = TearOff.DataCad_est
                End If
                Return _DataCad_est_W
            End Get
        End Property

        Public ReadOnly Property AtInat_est() As WhereParameter 
            Get
                If _AtInat_est_W Is Nothing Then
                    _AtInat_est_W = TearOff.AtInat_est
                End If
                Return _AtInat_est_W
            End Get
        End Property

        Public ReadOnly Property NumProduto_est() As WhereParameter 
            Get
                If _NumProduto_est_W Is Nothing Then
                    _NumProduto_est_W = TearOff.NumProduto_est
                End If
                Return _NumProduto_est_W
            End Get
        End Property


        ''' <summary>
        ''' A cached parameter that is not Nothing has already been added to the Query.
        ''' WhereClauseReset sets all of these back to Nothing.
        ''' </summary>
        Private _Num_est_W As WhereParameter = Nothing
        Private _Conta_est_W As WhereParameter = Nothing
        Private _Banco_est_W As WhereParameter = Nothing
        Private _Empresa_est_W As WhereParameter = Nothing
        Private _NumAdq_est_W As WhereParameter = Nothing
        Private _UsrCad_est_W As WhereParameter = Nothing
        Private _CodEstab_est_W As WhereParameter = Nothing
        Private _Descr_est_W As WhereParameter = Nothing
        Private _TokenIntegracao_est_W As WhereParameter = Nothing
        Private _DataCad_est_W As WhereParameter = Nothing
        Private _AtInat_est_W As WhereParameter = Nothing
        Private _NumProduto_est_W As WhereParameter = Nothing
        #End Region

        ''' <summary>
        ''' The cached parameters and the Query's where list are cleared together. If only the Query
        ''' were flushed, the next read would return the old cached object without registering it
        ''' again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_est_W = nothing
        _Conta_est_W = nothing
        _Banco_est_W = nothing
        _Empresa_est_W = nothing
        _NumAdq_est_W = nothing
        _UsrCad_est_W = nothing
        _CodEstab_est_W = nothing
        _Descr_est_W = nothing
        _TokenIntegracao_est_W = nothing
        _DataCad_est_W = nothing
        _AtInat_est_W = nothing
        _NumProduto_est_W = nothing
            ' This removes every where parameter from the entity's Query, including conditions
            ' added directly through TearOff.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Builds aggregate columns on the entity's Query. It uses the same pattern as WhereClause:
    ''' cached properties, a tear-off that creates a new parameter on every read, and a reset
    ''' method.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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
        ''' <summary>
        ''' Every property read here creates a new AggregateParameter and adds it to the Query, so
        ''' two reads of the same property add two aggregate entries.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter


            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Num_est() As AggregateParameter
                Get
                    ' The aggregate gets the column name and a new parameter for that column.
                    ' Unlike the where tear-off, no operand or table name is passed to the Query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_est, Parameters.Num_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_est, Parameters.Conta_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_est, Parameters.Banco_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_est, Parameters.Empresa_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAdq_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAdq_est, Parameters.NumAdq_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_est, Parameters.UsrCad_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstab_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEstab_est, Parameters.CodEstab_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_est, Parameters.Descr_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TokenIntegracao_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TokenIntegracao_est, Parameters.TokenIntegracao_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_est, Parameters.DataCad_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_est, Parameters.AtInat_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProduto_est() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProduto_est, Parameters.NumProduto_est)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first read registers an aggregate through the tear-off and caches it. Later reads
        ''' return that cached object, so the Query receives it only once.
        ''' </summary>
        Public ReadOnly Property Num_est() As AggregateParameter 
            Get
                If _Num_est_W Is Nothing Then
                    _Num_est_W = TearOff.Num_est
                End If
                Return _Num_est_W
            End Get
        End Property

        Public ReadOnly Property Conta_est() As AggregateParameter 
            Get
                If _Conta_est_W Is Nothing Then
                    _Conta_est_W = TearOff.Conta_est
                End If
                Return _Conta_est_W
            End Get
        End Property

        Public ReadOnly Property Banco_est() As AggregateParameter 
            Get
                If _Banco_est_W Is Nothing Then
                    _Banco_est_W = TearOff.Banco_est
                End If
                Return _Banco_est_W
            End Get
        End Property

        Public ReadOnly Property Empresa_est() As AggregateParameter 
            Get
                If _Empresa_est_W Is Nothing Then
                    _Empresa_est_W = TearOff.Empresa_est
                End If
                Return _Empresa_est_W
            End Get
        End Property

        Public ReadOnly Property NumAdq_est() As AggregateParameter 
            Get
                If _NumAdq_est_W Is Nothing Then
                    _NumAdq_est_W = TearOff.NumAdq_est
                End If
                Return _NumAdq_est_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_est() As AggregateParameter 
            Get
                If _UsrCad_est_W Is Nothing Then
                    _UsrCad_est_W = TearOff.UsrCad_est
                End If
                Return _UsrCad_est_W
            End Get
        End Property

        Public ReadOnly Property CodEstab_est() As AggregateParameter 
            Get
                If _CodEstab_est_W Is Nothing Then
                    _CodEstab_est_W = TearOff.CodEstab_est
                End If
                Return _CodEstab_est_W
            End Get
        End Property

        Public ReadOnly Property Descr_est() As AggregateParameter 
            Get
                If _Descr_est_W Is Nothing Then
                    _Descr_est_W = TearOff.Descr_est
                End If
                Return _Descr_est_W
            End Get
        End Property

        Public ReadOnly Property TokenIntegracao_est() As AggregateParameter 
            Get
                If _TokenIntegracao_est_W Is Nothing Then
                    _TokenIntegracao_est_W = TearOff.TokenIntegracao_est
                End If
                Return _TokenIntegracao_est_W
            End Get
        End Property

        Public ReadOnly Property DataCad_est() As AggregateParameter 
            Get
                If _DataCad_est_W Is Nothing Then
                    _DataCad_est_W = TearOff.DataCad_est
                End If
                Return _DataCad_est_W
            End Get
        End Property

        Public ReadOnly Property AtInat_est() As AggregateParameter 
            Get
                If _AtInat_est_W Is Nothing Then
                    _AtInat_est_W = TearOff.AtInat_est
                End If
                Return _AtInat_est_W
            End Get
        End Property

        Public ReadOnly Property NumProduto_est() As AggregateParameter 
            Get
                If _NumProduto_est_W Is Nothing Then
                    _NumProduto_est_W = TearOff.NumProduto_est
                End If
                Return _NumProduto_est_W
            End Get
        End Property


        Private _Num_est_W As AggregateParameter = Nothing
        Private _Conta_est_W As AggregateParameter = Nothing
        Private _Banco_est_W As AggregateParameter = Nothing
        Private _Empresa_est_W As AggregateParameter = Nothing
        Private _NumAdq_est_W As AggregateParameter = Nothing
        Private _UsrCad_est_W As AggregateParameter = Nothing
        Private _CodEstab_est_W As AggregateParameter = Nothing
        Private _Descr_est_W As AggregateParameter = Nothing
        Private _TokenIntegracao_est_W As AggregateParameter = Nothing
        Private _DataCad_est_W As AggregateParameter = Nothing
        Private _AtInat_est_W As AggregateParameter = Nothing
        Private _NumProduto_est_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The cached aggregates and the Query's aggregate list are cleared together, so the next
        ''' read of a property registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_est_W = nothing
        _Conta_est_W = nothing
        _Banco_est_W = nothing
        _Empresa_est_W = nothing
        _NumAdq_est_W = nothing
        _UsrCad_est_W = nothing
        _CodEstab_est_W = nothing
        _Descr_est_W = nothing
        _TokenIntegracao_est_W = nothing
        _DataCad_est_W = nothing
        _AtInat_est_W = nothing
        _NumProduto_est_W = nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


#End Region	

#Region "JoinsProxy And JoinsClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and exposes the join conditions and result
    ''' columns of that joined table. All of its conditions are stored in the JoinParameter's
    ''' JoinConditions dictionary.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off holds the JoinParameter itself rather than this wrapper, so two wrappers
        ''' around the same JoinParameter see the same conditions.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result. This is handed straight to the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached fields of this wrapper together.
        ''' Otherwise a cached property would keep returning a condition that is no longer in the
        ''' dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_est_J = Nothing
            Me._Conta_est_J = Nothing
            Me._Banco_est_J = Nothing
            Me._Empresa_est_J = Nothing
            Me._NumAdq_est_J = Nothing
            Me._UsrCad_est_J = Nothing
            Me._CodEstab_est_J = Nothing
            Me._Descr_est_J = Nothing
            Me._TokenIntegracao_est_J = Nothing
            Me._DataCad_est_J = Nothing
            Me._AtInat_est_J = Nothing
            Me._NumProduto_est_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates a join condition keyed by column name. If a condition with that key
        ''' already exists, it is returned unchanged and the Operand argument has no effect.
        ''' </summary>
        Public function AddJoinCondition(ByVal FromJoinClause As _Estabelecimentos.JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim join as JoinCondition
            Dim colName as string

            If FromJoinClause is Nothing Then
                ' Without a source clause, the key is the bare column name, so "@Banco_est" gives
                ' "Banco_est", the same key that TearOff.Banco_est uses.
                colName = ColumnParameter.Name.Replace("@","")
            Else
                ' With a source clause, the key is qualified by that clause's alias. For example,
                ' an alias E2 and the parameter @Banco_est give "[E2].[Banco_est]", which is kept
                ' apart from the bare "Banco_est" key.
                colName = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@",""),"]")
            End If
            ' Checking the key first means that each distinct name maps to at most one condition
            ' in this JoinParameter.
            If Me._joinparameter.JoinConditions.ContainsKey(colName) Then
                join = Me._joinparameter.JoinConditions.Item(colName)
            Else
                join = New JoinCondition(colName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each property here first looks up its column
        ''' key and creates a condition only when none exists. Repeated reads therefore return the
        ''' same condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
        
            Public ReadOnly Property Num_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name, so a condition added earlier through
                    ' AddJoinCondition with no source clause is found here as well.
                    If _clause.JoinConditions.ContainsKey("Num_est") Then
                        where = _clause.JoinConditions.Item("Num_est")
                    Else
                        ' A new condition uses the Equal operand and passes "Estabelecimentos" as
                        ' its last argument, whereas AddJoinCondition passes Nothing in that
                        ' position.
                        where = New JoinCondition("Num_est", _Estabelecimentos.Parameters.Num_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Conta_est") Then
                        where = _clause.JoinConditions.Item("Conta_est")
                    Else
                        where = New JoinCondition("Conta_est", _Estabelecimentos.Parameters.Conta_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Banco_est") Then
                        where = _clause.JoinConditions.Item("Banco_est")
                    Else
                        where = New JoinCondition("Banco_est", _Estabelecimentos.Parameters.Banco_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Empresa_est") Then
                        where = _clause.JoinConditions.Item("Empresa_est")
                    Else
                        where = New JoinCondition("Empresa_est", _Estabelecimentos.Parameters.Empresa_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAdq_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumAdq_est") Then
                        where = _clause.JoinConditions.Item("NumAdq_est")
                    Else
                        where = New JoinCondition("NumAdq_est", _Estabelecimentos.Parameters.NumAdq_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_est") Then
                        where = _clause.JoinConditions.Item("UsrCad_est")
                    Else
                        where = New JoinCondition("UsrCad_est", _Estabelecimentos.Parameters.UsrCad_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEstab_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodEstab_est") Then
                        where = _clause.JoinConditions.Item("CodEstab_est")
                    Else
                        where = New JoinCondition("CodEstab_est", _Estabelecimentos.Parameters.CodEstab_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descr_est") Then
                        where = _clause.JoinConditions.Item("Descr_est")
                    Else
                        where = New JoinCondition("Descr_est", _Estabelecimentos.Parameters.Descr_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TokenIntegracao_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TokenIntegracao_est") Then
                        where = _clause.JoinConditions.Item("TokenIntegracao_est")
                    Else
                        where = New JoinCondition("TokenIntegracao_est", _Estabelecimentos.Parameters.TokenIntegracao_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_est") Then
                        where = _clause.JoinConditions.Item("DataCad_est")
                    Else
                        where = New JoinCondition("DataCad_est", _Estabelecimentos.Parameters.DataCad_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("AtInat_est") Then
                        where = _clause.JoinConditions.Item("AtInat_est")
                    Else
                        where = New JoinCondition("AtInat_est", _Estabelecimentos.Parameters.AtInat_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProduto_est() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumProduto_est") Then
                        where = _clause.JoinConditions.Item("NumProduto_est")
                    Else
                        where = New JoinCondition("NumProduto_est", _Estabelecimentos.Parameters.NumProduto_est, "", WhereParameter.Operand.Equal, False, Nothing, "Estabelecimentos")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' The first read fetches the condition through the tear-off and caches it on this wrapper.
        ''' The cache belongs to this wrapper object only.
        ''' </summary>
        Public ReadOnly Property Num_est() As JoinCondition 
            Get
                If _Num_est_J Is Nothing Then
                    _Num_est_J = TearOff.Num_est
                End If
                Return _Num_est_J
            End Get
        End Property

        Public ReadOnly Property Conta_est() As JoinCondition 
            Get
                If _Conta_est_J Is Nothing Then
                    _Conta_est_J = TearOff.Conta_est
                End If
                Return _Conta_est_J
            End Get
        End Property

        Public ReadOnly Property Banco_est() As JoinCondition 
            Get
                If _Banco_est_J Is Nothing Then
                    _Banco_est_J = TearOff.Banco_est
                End If
                Return _Banco_est_J
            End Get
        End Property

        Public ReadOnly Property Empresa_est() As JoinCondition 
            Get
                If _Empresa_est_J Is Nothing Then
                    _Empresa_est_J = TearOff.Empresa_est
                End If
                Return _Empresa_est_J
            End Get
        End Property

        Public ReadOnly Property NumAdq_est() As JoinCondition 
            Get
                If _NumAdq_est_J Is Nothing Then
                    _NumAdq_est_J = TearOff.NumAdq_est
                End If
                Return _NumAdq_est_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_est() As JoinCondition 
            Get
                If _UsrCad_est_J Is Nothing Then
                    _UsrCad_est_J = TearOff.UsrCad_est
                End If
                Return _UsrCad_est_J
            End Get
        End Property

        Public ReadOnly Property CodEstab_est() As JoinCondition 
            Get
                If _CodEstab_est_J Is Nothing Then
                    _CodEstab_est_J = TearOff.CodEstab_est
                End If
                Return _CodEstab_est_J
            End Get
        End Property

        Public ReadOnly Property Descr_est() As JoinCondition 
            Get
                If _Descr_est_J Is Nothing Then
                    _Descr_est_J = TearOff.Descr_est
                End If
                Return _Descr_est_J
            End Get
        End Property

        Public ReadOnly Property TokenIntegracao_est() As JoinCondition 
            Get
                If _TokenIntegracao_est_J Is Nothing Then
                    _TokenIntegracao_est_J = TearOff.TokenIntegracao_est
                End If
                Return _TokenIntegracao_est_J
            End Get
        End Property

        Public ReadOnly Property DataCad_est() As JoinCondition 
            Get
                If _DataCad_est_J Is Nothing Then
                    _DataCad_est_J = TearOff.DataCad_est
                End If
                Return _DataCad_est_J
            End Get
        End Property

        Public ReadOnly Property AtInat_est() As JoinCondition 
            Get
                If _AtInat_est_J Is Nothing Then
                    _AtInat_est_J = TearOff.AtInat_est
                End If
                Return _AtInat_est_J
            End Get
        End Property

        Public ReadOnly Property NumProduto_est() As JoinCondition 
            Get
                If _NumProduto_est_J Is Nothing Then
                    _NumProduto_est_J = TearOff.NumProduto_est
                End If
                Return _NumProduto_est_J
            End Get
        End Property


        Private _Num_est_J As JoinCondition = Nothing
        Private _Conta_est_J As JoinCondition = Nothing
        Private _Banco_est_J As JoinCondition = Nothing
        Private _Empresa_est_J As JoinCondition = Nothing
        Private _NumAdq_est_J As JoinCondition = Nothing
        Private _UsrCad_est_J As JoinCondition = Nothing
        Private _CodEstab_est_J As JoinCondition = Nothing
        Private _Descr_est_J As JoinCondition = Nothing
        Private _TokenIntegracao_est_J As JoinCondition = Nothing
        Private _DataCad_est_J As JoinCondition = Nothing
        Private _AtInat_est_J As JoinCondition = Nothing
        Private _NumProduto_est_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
    ''' <summary>
    ''' A list of join parameters keyed by alias. This class adds only the typed indexer that wraps
    ''' each entry in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers have to check the result before using
        ''' it.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _Estabelecimentos.JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' Every read wraps the entry in a new JoinClause, so wrapper caches do not
                    ' carry over between reads. The conditions still do, because they are stored
                    ' in the underlying JoinParameter.
                    Return New _Estabelecimentos.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Index
    ''' 2 steps twice and lands on the third row. Index 0 or less stays on the first row. With
    ''' RowCount 3, an Index of 3 or more steps twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' This branch is tested first. With RowCount 0, any Index of zero or more lands here, and
        ' the loop from 0 to -2 makes no steps, so the cursor is only rewound.
        If Index >= RowCount Then
            Rewind()
            Dim i As Integer
            ' The loop runs from 0 to RowCount - 2, which is RowCount - 1 steps after Rewind. With
            ' 5 rows that is 4 steps, ending on the fifth row.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
            Return
        Else
            Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
	End Sub

    ''' <summary>
    ''' The JoinsProxy is created once and registered with the Query at that moment. Every later
    ''' read returns the same list, so joins added through it reach the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy
                ' SetJoins is called only here, once, when the list is created.
                me.Query.SetJoins(_joins)
            End If

            return _joins
        End Get
    End Property
#Region "InfoData - Metodos Customizados"
        '==================
        ' 	ValidaDados
        '==================
		Private Sub ValidaDados(ByVal objEstabelecimentosInfo As EstabelecimentosInfo)
			' A bare Throw passes the exception from ValidaDadosNotNull to the caller with its
			' original stack. This method adds no handling of its own.
			Try
				ValidaDadosNotNull(objEstabelecimentosInfo)
			Catch e As Exception
				Throw
			End Try
		End Sub

        '==================
        ' 	ValidaDELETE
        '==================
        Private Sub ValidaDELETE(ByVal Num_est As Short)
        End Sub

        '==================
        ' 	ValidaDadosNotNull
        '==================
			Private Sub ValidaDadosNotNull(ByVal objEstabelecimentosInfo as EstabelecimentosInfo)
			' Collects the name of each missing column followed by a comma, so a single exception
			' can report every missing column at once.
			Dim strColuna As String = ""

			Try

                'Implementação das Colunas NOT NULL
               		 If objEstabelecimentosInfo.Conta_est Is Nothing Then
        		        ' Only Nothing counts as missing. An empty string passes this check, and
        		        ' the numeric columns are not checked at all.
        		        strColuna &= "Conta_est," 
   				     End If
   				     
               		 If objEstabelecimentosInfo.UsrCad_est Is Nothing Then
        		        strColuna &= "UsrCad_est," 
   				     End If
   				     
               		 If objEstabelecimentosInfo.CodEstab_est Is Nothing Then
        		        strColuna &= "CodEstab_est," 
   				     End If
   				     
               		 If objEstabelecimentosInfo.Descr_est Is Nothing Then
        		        strColuna &= "Descr_est," 
   				     End If
   				     
               		 If objEstabelecimentosInfo.TokenIntegracao_est Is Nothing Then
        		        strColuna &= "TokenIntegracao_est," 
   				     End If
   				     
               		 ' In VB a time-only literal stands for midnight on 1 January of year 1, the
               		 ' default DateTime. A DataCad_est that was never set is therefore reported as
               		 ' missing.
               		 If objEstabelecimentosInfo.DataCad_est = #12:00:00 AM# Then
        		        strColuna &= "DataCad_est," 
   				     End If
   				     
				' For example, an info object with Conta_est Nothing and DataCad_est never set
				' throws with "Conta_est,DataCad_est,", trailing comma included.
				If strColuna <> "" Then
					'Lancar Exceção
					Throw New ExceptionValoresInvalidos("", strColuna)
				End If
			Catch e As Exception
				Throw
			End Try

		End Sub
    '==================
    ' 	AddNew
    '==================
		Public Overloads Sub AddNew(ByVal objEstabelecimentosInfo As EstabelecimentosInfo)
			' Validates the info object, then either reuses the row with the same key or adds a
			' new one, and copies the values from the info object into that row.
			Try
                 'Faz a validação
				ValidaDados(objEstabelecimentosInfo)

				' With no rows loaded, no lookup is made and a new row is always added. Otherwise
				' FindByPrimaryKey moves the cursor, and reaching EOF means no row has that key.
				If Not Me.RowCount = 0 Then
					'Procura na Entity Pelo Identificador Unico.
					Me.FindByPrimaryKey(objEstabelecimentosInfo)
					'Se nao Encontrar Cria um Novo
                    If Me.DefaultView.EOF Then
						' This runs only when the lookup found nothing. When a row was found, the
						' assignments below overwrite that existing row instead of adding another.
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
				' Every column except Num_est is copied. A new row keeps whatever Num_est the base
				' AddNew gives it, and a found row keeps its own key.
				Me.Conta_est = objEstabelecimentosInfo.Conta_est
				Me.Banco_est = objEstabelecimentosInfo.Banco_est
				Me.Empresa_est = objEstabelecimentosInfo.Empresa_est
				Me.NumAdq_est = objEstabelecimentosInfo.NumAdq_est
				Me.UsrCad_est = objEstabelecimentosInfo.UsrCad_est
				Me.CodEstab_est = objEstabelecimentosInfo.CodEstab_est
				Me.Descr_est = objEstabelecimentosInfo.Descr_est
				Me.TokenIntegracao_est = objEstabelecimentosInfo.TokenIntegracao_est
				Me.DataCad_est = objEstabelecimentosInfo.DataCad_est
				Me.AtInat_est = objEstabelecimentosInfo.AtInat_est

            ' A null NumProduto_est on the info object is stored as a null in the row, instead of
            ' being read through the typed property.
            If objEstabelecimentosInfo.IsColumnNull(objEstabelecimentosInfo.ColumnNames().NumProduto_est) Then
                Me.SetColumnNull(objEstabelecimentosInfo.ColumnNames().NumProduto_est)
            Else
                Me.NumProduto_est = objEstabelecimentosInfo.NumProduto_est
            End If

			Catch e As Exception
				Throw
			End Try
		End Sub

    '==================
    ' 	Insert
    '==================
		Public Function Insert(ByVal objEstabelecimentosInfo As EstabelecimentosInfo) As Integer
			' Validation runs before the base Insert, so an info object with missing NOT NULL
			' columns throws before any command is built.
			Try
                 'Faz a validação
				ValidaDados(objEstabelecimentosInfo)

    			    MyBase.Insert(objEstabelecimentosInfo)

    			' Returns the Num_est on the info object as it stands after MyBase.Insert, widened
    			' from Short to Integer.
    			Return objEstabelecimentosInfo.Num_est

			Catch e As Exception
				Throw 
			End Try
		End Function

    '==================
    ' 	Alter
    '==================
		Public Sub Alter(ByVal objEstabelecimentosInfo As EstabelecimentosInfo)
			Try
                'Faz a validação
				ValidaDados(objEstabelecimentosInfo)

    			    ' Validation runs first, so an update with missing NOT NULL columns throws
    			    ' before the base Alter runs.
    			    MyBase.Alter(objEstabelecimentosInfo)

			Catch e As Exception
				Throw 
			End Try
		End Sub

    '==================
    ' 	Delete
    '==================
        Public Sub Delete(ByVal Num_est As Short)
			Try
                'Faz a validação
                ValidaDELETE(Num_est)

				' Only Num_est is set on this info object. The NOT NULL validation does not run on
				' the delete path, so the empty fields do not matter.
				Dim objEstabelecimentosInfo As New EstabelecimentosInfo
				objEstabelecimentosInfo.Num_est = Num_est

				' This resolves to the overload that takes EstabelecimentosInfo, which deletes the
				' row in the database and also removes it from any rows loaded in this entity.
				Me.Delete(objEstabelecimentosInfo)
			Catch e As Exception
				Throw
			End Try
		End Sub

    '==================
    ' 	Delete
    '==================
        Public Sub Delete(ByVal objEstabelecimentosInfo As EstabelecimentosInfo)
			Dim objEstabelecimentosEntity2 As New Estabelecimentos
			Try
                'Faz a validação
                ValidaDELETE(objEstabelecimentosInfo.Num_est)

				' The base Delete runs first. The steps below only bring the rows loaded in memory
				' into line with it.
				MyBase.Delete(objEstabelecimentosInfo)

				' With no rows loaded there is nothing to remove locally, so the cursor is left as
				' it is.
				If Not Me.RowCount = 0 Then
					' The cursor position and filter are saved before FindByPrimaryKey moves the
					' cursor, and they are restored after the local row is removed.
					Me.ArmazenarPosicaoEFiltro()
					'Procura na Entity Pelo Identificador Unico.
					Dim objEstabelecimentosInfoDELETE As New EstabelecimentosInfo
					objEstabelecimentosInfoDELETE.Num_est = objEstabelecimentosInfo.Num_est
					' The lookup uses an info object that carries only the key. EOF afterwards
					' means the deleted row was not among the loaded rows.
					Me.FindByPrimaryKey(objEstabelecimentosInfoDELETE)
					If Not Me.DefaultView.EOF Then
                		' Removes the row the lookup landed on. AcceptChanges is then applied to
                		' that same current row only.
                		Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If
					' The restore is reached only when no exception was thrown above. An exception
					' from the lookup or the local delete goes to the catch block without
					' restoring the position.
					RestaurarPosicaoFiltro()
				End If

			Catch e As Exception
				Throw
			End Try
		End Sub

    '==================
    ' 	GetInfoData
    '==================
		Public Function GetInfoData() As EstabelecimentosInfo
			' A new info object is created on every call, so the caller owns it, and later cursor
			' moves do not change it.
			Dim objEstabelecimentosInfo As New EstabelecimentosInfo

			' The copy is skipped when the cursor is at EOF or at BOF, which happens with no
			' current row. In that case a fresh info object with default values is returned.
			If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
	                objEstabelecimentosInfo.Num_est = Me.Num_est
	                objEstabelecimentosInfo.Conta_est = Me.Conta_est
	                objEstabelecimentosInfo.Banco_est = Me.Banco_est
	                objEstabelecimentosInfo.Empresa_est = Me.Empresa_est
	                objEstabelecimentosInfo.NumAdq_est = Me.NumAdq_est
	                objEstabelecimentosInfo.UsrCad_est = Me.UsrCad_est
	                objEstabelecimentosInfo.CodEstab_est = Me.CodEstab_est
	                objEstabelecimentosInfo.Descr_est = Me.Descr_est
	                objEstabelecimentosInfo.TokenIntegracao_est = Me.TokenIntegracao_est
	                objEstabelecimentosInfo.DataCad_est = Me.DataCad_est
	                objEstabelecimentosInfo.AtInat_est = Me.AtInat_est
                ' A null NumProduto_est is not copied, so the info object keeps its own default
                ' value for that field, while every other column is copied through its typed
                ' getter.
                If Not Me.IsColumnNull("NumProduto_est") Then
                    objEstabelecimentosInfo.NumProduto_est = Me.NumProduto_est
                End If

			End If
			Return objEstabelecimentosInfo
		End Function
#End Region

End Class
