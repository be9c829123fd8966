' Gives the TaxaBoleto table a typed data-access entity built on SqlClientEntity. It loads rows
' with parameterised SQL, exposes each column both as a typed property and as a string property,
' and builds the INSERT, UPDATE and DELETE commands that the base class runs. Writes take a
' TaxaBoletoInfo, check the required string columns and pass it to the base class; AddNew and
' Delete also keep the loaded rows in step. The nested Parameters, ColumnNames and
' TaxaBoletoColumnNames supply the per-column ADO parameters and names that every query path
' shares. WhereClause, AggregateClause and JoinClause create their conditions lazily and register
' them in the base Query, so reading a condition property is itself what adds it to the next
' query.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Collections.Specialized
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Data


#Region " Repositorio.TaxaBoleto "

''' <summary>
''' Abstract entity over one table. All SQL it builds targets Me.QuerySource, which the constructor
''' fixes. All column access goes through the base GetX/SetX helpers, each given that column's
''' MyFields slot and name.
''' </summary>
Public MustInherit Class _TaxaBoleto
    Inherits SqlClientEntity

    Public Sub New() 
        ' LoadAll, LoadByPrimaryKey, the INSERT, the DELETE and every registered condition read
        ' QuerySource. Changing this value redirects all of them to another table or view at once.
        Me.QuerySource = "TaxaBoleto"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(TaxaBoletoInfo) below calls MyBase.AddNew directly, so it
    ''' reaches the SqlClientEntity version rather than this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
	
    ''' <summary>
    ''' Loads every row with no filter. No parameters are declared, which is why a Nothing
    ''' dictionary is passed. The Boolean is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim [paramArray] As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, [paramArray], CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching the four-column key. The values go into a ListDictionary keyed by
    ''' their ADO parameters, and CriaDeclaracaoParametros turns that dictionary into a text prefix
    ''' placed ahead of the SELECT. The base GetWherePrimaryKey supplies the condition text, and the
    ''' same dictionary is passed to LoadFromSql for the values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
		ByVal Empresa_Txb As Short, ByVal NumTaxa_Txb As Integer, ByVal NumVen_Txb As Integer, ByVal ObraVen_Txb As String) As Boolean

		Dim [paramArray] As ListDictionary = New ListDictionary()
    	Dim strWherePrimaryKey As String = ""
        
        ' Parameters are added in the order NumTaxa, Empresa, ObraVen, NumVen. GetDeleteCommand
        ' appends its key parameters in this same order; the method's own argument order differs.
        [paramArray].Add(Parameters.NumTaxa_Txb, NumTaxa_Txb)
		[paramArray].Add(Parameters.Empresa_Txb, Empresa_Txb)
		[paramArray].Add(Parameters.ObraVen_Txb, ObraVen_Txb)
		[paramArray].Add(Parameters.NumVen_Txb, NumVen_Txb)
        
        Dim sCriaDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros([paramArray])
        ' strWherePrimaryKey is still the empty string here, so this text ends at " WHERE ". The
        ' key condition is appended only at the Return, after it has been fetched below.
        sCriaDeclaracaoParametros += "SELECT * FROM " & "[" & Me.QuerySource & "]" & " WHERE " & strWherePrimaryKey

		' This must run before the Return, because the Return is where the fetched condition is
		' appended. Placed later, the statement would end at WHERE with nothing after it.
		strWherePrimaryKey = GetWherePrimaryKey()

        ' The executed text is the parameter declarations, then SELECT * FROM [TaxaBoleto] WHERE,
        ' then the base key condition. It runs as adCmdText with the dictionary supplying the four
        ' values.
        Return MyBase.LoadFromSql(sCriaDeclaracaoParametros & strWherePrimaryKey, [paramArray], CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call and is then shared by every
    ''' later call on this entity.
    ''' </summary>
    Private asm As TaxaBoletoColumnNames

    ''' <summary>Função que retorna os nomes das colunas desta entidade na forma COM</summary>
    Public Function ColumnNamesCOM() As TaxaBoletoColumnNames
        ' Lazy creation means one TaxaBoletoColumnNames instance serves all calls. The instance
        ' holds no state of its own, only fixed name strings.
        If asm Is Nothing Then
            asm = New TaxaBoletoColumnNames()
        End If

        Return asm
    End Function

	
    ''' <summary>
    ''' One MyFields per entity. Every typed property hands its slot from here, together with the
    ''' column name, to the base GetField.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Typed column properties all follow one pattern: the getter and setter pass the column's
    ''' MyFields slot and name to GetField, then read or write through the base converter for that
    ''' type. Each .NET type must agree with the SqlDbType in Parameters: Integer/Int,
    ''' Short/SmallInt, Long/BigInt, Byte/TinyInt, Double/adDouble, String/VarChar,
    ''' DateTime/DateTime. A mismatch would appear only when the commands run.
    ''' </summary>
    Public Overridable Property NumTaxa_Txb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTaxa_Txb, "NumTaxa_Txb"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumTaxa_Txb, "NumTaxa_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_Txb is one of the four key columns. Short matches its SmallInt parameter, so values
    ''' outside the Int16 range cannot be assigned through this property.
    ''' </summary>
    Public Overridable Property Empresa_Txb() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Txb, "Empresa_Txb"))
        End Get

        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_Txb, "Empresa_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ObraVen_Txb is a key column and one of three strings that ValidaDadosNotNull requires. Its
    ''' parameter is VarChar with size 5.
    ''' </summary>
    Public Overridable Property ObraVen_Txb() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraVen_Txb, "ObraVen_Txb"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraVen_Txb, "ObraVen_Txb"), Value)
        End Set
    End Property

    Public Overridable Property NumVen_Txb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVen_Txb, "NumVen_Txb"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVen_Txb, "NumVen_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Banco_Txb is nullable in practice. AddNew and GetInfoData test its null state before
    ''' copying, unlike the plain copy used for TipoPrc_Txb.
    ''' </summary>
    Public Overridable Property Banco_Txb() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_Txb, "Banco_Txb"))
        End Get

        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Banco_Txb, "Banco_Txb"), Value)
        End Set
    End Property

    Public Overridable Property TipoPrc_Txb() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoPrc_Txb, "TipoPrc_Txb"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoPrc_Txb, "TipoPrc_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double pairs with the only parameter typed through ADO's DataTypeEnum rather than SqlDbType.
    ''' </summary>
    Public Overridable Property ValTaxa_Txb() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTaxa_Txb, "ValTaxa_Txb"))
        End Get

        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTaxa_Txb, "ValTaxa_Txb"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_Txb() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_Txb, "UsrCad_Txb"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_Txb, "UsrCad_Txb"), Value)
        End Set
    End Property

    Public Overridable Property NumParcGerPrc_Txb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGerPrc_Txb, "NumParcGerPrc_Txb"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGerPrc_Txb, "NumParcGerPrc_Txb"), Value)
        End Set
    End Property

    Public Overridable Property NumParcPrc_Txb() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcPrc_Txb, "NumParcPrc_Txb"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcPrc_Txb, "NumParcPrc_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Long pairs with the BigInt parameter. The string twin converts through SetLongAsString and
    ''' GetLongAsString.
    ''' </summary>
    Public Overridable Property SeuNum_Txb() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.SeuNum_Txb, "SeuNum_Txb"))
        End Get

        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.SeuNum_Txb, "SeuNum_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is read and written as a value. The string twin below is the way to set this column
    ''' null from text.
    ''' </summary>
    Public Overridable Property DataCad_Txb() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_Txb, "DataCad_Txb"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_Txb, "DataCad_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with the TinyInt parameter, so only 0 to 255 can be stored through this property.
    ''' </summary>
    Public Overridable Property Anexos_Txb() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Txb, "Anexos_Txb"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_Txb, "Anexos_Txb"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String twins map database null to String.Empty and back. Reading a null column gives "", and
    ''' assigning "" sets the column null instead of converting. Any other text goes through the
    ''' base SetXAsString converter and then the typed property, so "42" stores 42 by the same
    ''' GetField path. A conversion failure surfaces from that converter.
    ''' </summary>
    Public Overridable Property s_NumTaxa_Txb() As String
        Get
            If Me.IsColumnNull("NumTaxa_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTaxa_Txb, "NumTaxa_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic's = treats Nothing as equal to String.Empty, so assigning Nothing also
            ' sets the column null. Only the empty or missing string counts; "  " is passed to the
            ' converter.
            If String.Empty = value Then
                Me.SetColumnNull("NumTaxa_Txb")
            Else
                ' Writing through Me.NumTaxa_Txb rather than SetInteger keeps one write path. An
                ' override of the typed property in a derived class therefore also applies to text
                ' assignments.
                Me.NumTaxa_Txb = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_Txb() As String
        Get
            If Me.IsColumnNull("Empresa_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Txb, "Empresa_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_Txb")
            Else
                Me.Empresa_Txb = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column, a null value and an empty string both read as "" through this twin.
    ''' Assigning "" stores null, not an empty string, so the twin cannot write an empty
    ''' ObraVen_Txb.
    ''' </summary>
    Public Overridable Property s_ObraVen_Txb() As String
        Get
            If Me.IsColumnNull("ObraVen_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVen_Txb, "ObraVen_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraVen_Txb")
            Else
                Me.ObraVen_Txb = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVen_Txb() As String
        Get
            If Me.IsColumnNull("NumVen_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVen_Txb, "NumVen_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumVen_Txb")
            Else
                Me.NumVen_Txb = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Banco_Txb() As String
        Get
            If Me.IsColumnNull("Banco_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_Txb, "Banco_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Banco_Txb")
            Else
                Me.Banco_Txb = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPrc_Txb() As String
        Get
            If Me.IsColumnNull("TipoPrc_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoPrc_Txb, "TipoPrc_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("TipoPrc_Txb")
            Else
                Me.TipoPrc_Txb = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Number-to-text formatting and parsing for the Double value are done by GetDoubleAsString and
    ''' SetDoubleAsString. The twin adds only the null handling.
    ''' </summary>
    Public Overridable Property s_ValTaxa_Txb() As String
        Get
            If Me.IsColumnNull("ValTaxa_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValTaxa_Txb, "ValTaxa_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValTaxa_Txb")
            Else
                Me.ValTaxa_Txb = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_Txb() As String
        Get
            If Me.IsColumnNull("UsrCad_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_Txb, "UsrCad_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_Txb")
            Else
                Me.UsrCad_Txb = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcGerPrc_Txb() As String
        Get
            If Me.IsColumnNull("NumParcGerPrc_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGerPrc_Txb, "NumParcGerPrc_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumParcGerPrc_Txb")
            Else
                Me.NumParcGerPrc_Txb = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumParcPrc_Txb() As String
        Get
            If Me.IsColumnNull("NumParcPrc_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcPrc_Txb, "NumParcPrc_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumParcPrc_Txb")
            Else
                Me.NumParcPrc_Txb = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SeuNum_Txb() As String
        Get
            If Me.IsColumnNull("SeuNum_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNum_Txb, "SeuNum_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("SeuNum_Txb")
            Else
                Me.SeuNum_Txb = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and produced by GetDateTimeAsString, so the
    ''' accepted format is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_Txb() As String
        Get
            If Me.IsColumnNull("DataCad_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_Txb, "DataCad_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_Txb")
            Else
                Me.DataCad_Txb = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text outside 0 to 255 reaches SetByteAsString, and any failure surfaces there before
    ''' the typed setter runs.
    ''' </summary>
    Public Overridable Property s_Anexos_Txb() As String
        Get
            If Me.IsColumnNull("Anexos_Txb") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Txb, "Anexos_Txb"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Anexos_Txb")
            Else
                Me.Anexos_Txb = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


#Region "Where Clause"
    ''' <summary>
    ''' Created on first read of Where and kept for the entity's lifetime. The WhereParameter
    ''' objects it caches therefore persist between queries until WhereClauseReset runs.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Entry point for filtered loads. Reading Where.&lt;Column&gt; for the first time creates an
    ''' equality condition and registers it in MyBase.Query.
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
    ''' Same lifetime as the where clause. Its cached AggregateParameter objects persist until
    ''' AggregateClauseReset runs.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Reading Aggregate.&lt;Column&gt; the first time registers an aggregate parameter for that
    ''' column in MyBase.Query.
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

    ''' <summary>
    ''' Builds a positional INSERT. CreateParameters appends all thirteen column parameters, then
    ''' one loop writes each parameter's name to the column list and one "?" to the values list.
    ''' Because both lists come from the same pass, the nth column, the nth "?" and the nth
    ''' parameter always line up. The result is INSERT INTO [TaxaBoleto]
    ''' ([NumTaxa_Txb],[Empresa_Txb],...,[Anexos_Txb]) VALUES (?,?,...) with thirteen markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass()
        Dim sbFields As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' Each parameter adds exactly one bracketed column and one marker, so thirteen parameters
        ' give thirteen of each.
        For Each param As Parameter In cmd.Parameters
            sbFields.Append("[")
            ' Column names come from the parameter names with "@" removed. Every name in
            ' Parameters must therefore equal its column name apart from that prefix.
            sbFields.Append(param.Name.Replace("@", ""))
            sbFields.Append("],")

            sbValues.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the comma that ends each list; for example, "?,?," becomes
        ' "?,?". CreateParameters always appends thirteen parameters, so neither builder is empty
        ' and Length - 1 is never negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), sbValues.ToString(0, sbValues.Length - 1))

        Return cmd
	End Function

    ''' <summary>
    ''' Uses the same thirteen parameters as the INSERT, in the same order. The base GetSQLUpdate
    ''' writes the statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in the order LoadByPrimaryKey uses.
    ''' CriaDeclaracaoParametros turns them into a text prefix, and the base GetWherePrimaryKey
    ''' supplies the condition after DELETE FROM.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sb As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumTaxa_Txb)
		cmd.Parameters.Append(Parameters.Empresa_Txb)
		cmd.Parameters.Append(Parameters.ObraVen_Txb)
		cmd.Parameters.Append(Parameters.NumVen_Txb)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

	''' <summary>
	''' This order fixes the position of each "?" in the INSERT and the collection seen by
	''' GetSQLUpdate. Adding a column means adding its parameter here, plus a property, a MyFields
	''' slot and entries in both name classes.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumTaxa_Txb)
		cmd.Parameters.Append(Parameters.Empresa_Txb)
		cmd.Parameters.Append(Parameters.ObraVen_Txb)
		cmd.Parameters.Append(Parameters.NumVen_Txb)
		cmd.Parameters.Append(Parameters.Banco_Txb)
		cmd.Parameters.Append(Parameters.TipoPrc_Txb)
		cmd.Parameters.Append(Parameters.ValTaxa_Txb)
		cmd.Parameters.Append(Parameters.UsrCad_Txb)
		cmd.Parameters.Append(Parameters.NumParcGerPrc_Txb)
		cmd.Parameters.Append(Parameters.NumParcPrc_Txb)
		cmd.Parameters.Append(Parameters.SeuNum_Txb)
		cmd.Parameters.Append(Parameters.DataCad_Txb)
		cmd.Parameters.Append(Parameters.Anexos_Txb)

    End Sub

    ''' <summary>
    ''' Lists the four key columns. The same set appears as the arguments of LoadByPrimaryKey and
    ''' Delete and as the parameters of GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { "Empresa_Txb", "NumTaxa_Txb", "NumVen_Txb", "ObraVen_Txb" }
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index. It always starts with Rewind, so the result does
    ''' not depend on where the cursor was.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Any index at or beyond RowCount rewinds and then moves RowCount - 1 times, which leaves
        ' the cursor on the last row. With 5 rows, Index 5 or 9 both end on the fifth row.
        If Index >= MyBase.RowCount Then
            ' With no rows, RowCount is 0, so any index of 0 or more takes this branch. The loop 0
            ' To -2 then does not run, and only the Rewind happens.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes land on the first row; Index -3 just rewinds.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The loop runs Index times. With 5 rows, Index 2 rewinds and moves twice, ending on
            ' the third row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read. It is never replaced afterwards.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On first read the new proxy is handed once to MyBase.Query.SetJoins, so joins added later
    ''' through the same proxy reach the query. Later reads return that proxy without registering it
    ''' again.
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
    ''' The single validation entry point for Insert, Alter and AddNew. The bare Throw rethrows the
    ''' original exception with its stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Try
            ValidaDadosNotNull(objTaxaBoletoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_Txb As Short, ByVal NumTaxa_Txb As Integer, ByVal NumVen_Txb As Integer, ByVal ObraVen_Txb As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every missing required column before throwing, so one exception names all of them.
    ''' With ObraVen_Txb and UsrCad_Txb both Nothing, the second argument is
    ''' "ObraVen_Txb,UsrCad_Txb," including the trailing comma. Only Nothing counts; an empty string
    ''' passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Dim lstrErro As String = ""
        Try
            If objTaxaBoletoInfo.ObraVen_Txb Is Nothing Then
                lstrErro &= "ObraVen_Txb,"
            End If

            If objTaxaBoletoInfo.TipoPrc_Txb Is Nothing Then
                lstrErro &= "TipoPrc_Txb,"
            End If

            If objTaxaBoletoInfo.UsrCad_Txb Is Nothing Then
                lstrErro &= "UsrCad_Txb,"
            End If

            ' Nothing is thrown when all three strings are present. Numeric and date columns are
            ' not checked here.
            If lstrErro <> "" Then
                Throw New ExceptionValoresInvalidos("", lstrErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the loaded rows. After validation, an empty set always gets a new row.
    ''' Otherwise FindByPrimaryKey looks for the info's key: a found row is overwritten in place,
    ''' and a miss (EOF) adds a new row. The info's values are then copied onto whichever row is
    ''' current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Try
            ValidaDados(objTaxaBoletoInfo)

            ' RowCount 0 skips the search, so FindByPrimaryKey never runs over an empty set.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                Me.FindByPrimaryKey(objTaxaBoletoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' Key columns are written first and unconditionally. A reused row keeps the same key,
            ' and a new row receives it.
            Me.NumTaxa_Txb = objTaxaBoletoInfo.NumTaxa_Txb
			Me.Empresa_Txb = objTaxaBoletoInfo.Empresa_Txb
			Me.ObraVen_Txb = objTaxaBoletoInfo.ObraVen_Txb
			Me.NumVen_Txb = objTaxaBoletoInfo.NumVen_Txb
            ' Nullable columns copy the null state rather than a value. If the info marks
            ' Banco_Txb null, this row's column is set null; otherwise the value is copied. The
            ' same test guards ValTaxa_Txb, SeuNum_Txb, DataCad_Txb and Anexos_Txb; the remaining
            ' columns are assigned directly.
            If objTaxaBoletoInfo.IsColumnNull(objTaxaBoletoInfo.ColumnNames().Banco_Txb) Then
                Me.SetColumnNull(objTaxaBoletoInfo.ColumnNames().Banco_Txb)
            Else
                Me.Banco_Txb = objTaxaBoletoInfo.Banco_Txb
            End If
			' TipoPrc_Txb and UsrCad_Txb are copied without a null test. ValidaDados has already
			' rejected them when they are Nothing.
			Me.TipoPrc_Txb = objTaxaBoletoInfo.TipoPrc_Txb
            If objTaxaBoletoInfo.IsColumnNull(objTaxaBoletoInfo.ColumnNames().ValTaxa_Txb) Then
                Me.SetColumnNull(objTaxaBoletoInfo.ColumnNames().ValTaxa_Txb)
            Else
                Me.ValTaxa_Txb = objTaxaBoletoInfo.ValTaxa_Txb
            End If
			Me.UsrCad_Txb = objTaxaBoletoInfo.UsrCad_Txb
			' The two integer columns are copied without a null test, so a null on the info side
			' is not carried across for them.
			Me.NumParcGerPrc_Txb = objTaxaBoletoInfo.NumParcGerPrc_Txb
			Me.NumParcPrc_Txb = objTaxaBoletoInfo.NumParcPrc_Txb
            If objTaxaBoletoInfo.IsColumnNull(objTaxaBoletoInfo.ColumnNames().SeuNum_Txb) Then
                Me.SetColumnNull(objTaxaBoletoInfo.ColumnNames().SeuNum_Txb)
            Else
                Me.SeuNum_Txb = objTaxaBoletoInfo.SeuNum_Txb
            End If
            If objTaxaBoletoInfo.IsColumnNull(objTaxaBoletoInfo.ColumnNames().DataCad_Txb) Then
                Me.SetColumnNull(objTaxaBoletoInfo.ColumnNames().DataCad_Txb)
            Else
                Me.DataCad_Txb = objTaxaBoletoInfo.DataCad_Txb
            End If
            If objTaxaBoletoInfo.IsColumnNull(objTaxaBoletoInfo.ColumnNames().Anexos_Txb) Then
                Me.SetColumnNull(objTaxaBoletoInfo.ColumnNames().Anexos_Txb)
            Else
                Me.Anexos_Txb = objTaxaBoletoInfo.Anexos_Txb
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then hands the info to the base Insert. Nothing reaches the base when validation
    ''' throws.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Try
            ValidaDados(objTaxaBoletoInfo)

            MyBase.Insert(objTaxaBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, ending in the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Try
            ValidaDados(objTaxaBoletoInfo)
            MyBase.Alter(objTaxaBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the four key values and delegates to the other overload. The
    ''' non-key fields stay as a new TaxaBoletoInfo has them.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_Txb As Short, ByVal NumTaxa_Txb As Integer, ByVal NumVen_Txb As Integer, ByVal ObraVen_Txb As String)

        Try
            ValidaDELETE(Empresa_Txb, NumTaxa_Txb, NumVen_Txb, ObraVen_Txb)
            Dim objTaxaBoletoInfo As New TaxaBoletoInfo

            objTaxaBoletoInfo.NumTaxa_Txb = NumTaxa_Txb
			objTaxaBoletoInfo.Empresa_Txb = Empresa_Txb
			objTaxaBoletoInfo.ObraVen_Txb = ObraVen_Txb
			objTaxaBoletoInfo.NumVen_Txb = NumVen_Txb

            Me.Delete(objTaxaBoletoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Runs the base Delete, then, when rows are loaded, removes the same key from the loaded set.
    ''' Position and filter are stored, FindByPrimaryKey looks for the key, a found row is deleted
    ''' from DefaultView and accepted, and position and filter are restored. If the key is not
    ''' loaded (EOF), only the restore runs.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTaxaBoletoInfo As TaxaBoletoInfo)
        Dim SelectTaxaBoleto As New TaxaBoleto

        Try
            ValidaDELETE(objTaxaBoletoInfo.Empresa_Txb, objTaxaBoletoInfo.NumTaxa_Txb, objTaxaBoletoInfo.NumVen_Txb, objTaxaBoletoInfo.ObraVen_Txb)
            MyBase.Delete(objTaxaBoletoInfo)

            ' With no rows loaded there is nothing to keep in step, so the store, search and
            ' restore are all skipped.
            If Me.RowCount <> 0 Then
                ' Paired with RestaurarPosicaoFiltro below. The search in between moves the
                ' cursor, and this stored state is what puts it back.
                ArmazenarPosicaoEFiltro()

                Dim objTaxaBoletoInfoFind As New TaxaBoletoInfo
                ' A separate info holding only the key is searched for. The non-key values of the
                ' caller's info play no part in finding the row.
                objTaxaBoletoInfoFind.NumTaxa_Txb = objTaxaBoletoInfo.NumTaxa_Txb
				objTaxaBoletoInfoFind.Empresa_Txb = objTaxaBoletoInfo.Empresa_Txb
				objTaxaBoletoInfoFind.ObraVen_Txb = objTaxaBoletoInfo.ObraVen_Txb
				objTaxaBoletoInfoFind.NumVen_Txb = objTaxaBoletoInfo.NumVen_Txb
                MyBase.FindByPrimaryKey(objTaxaBoletoInfoFind)

                If Not Me.DefaultView.EOF Then
                    ' Both calls act only on the current record, the one FindByPrimaryKey has just
                    ' positioned.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new TaxaBoletoInfo, the reverse direction of
    ''' AddNew(TaxaBoletoInfo).
    ''' </summary>
    Public Function GetInfoData() As TaxaBoletoInfo
        Dim objTaxaBoletoInfo As New TaxaBoletoInfo
        ' The condition is false when EOF or BOF is set, which means there is no current row.
        ' In that case a new info object with every field at its default is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTaxaBoletoInfo.NumTaxa_Txb = Me.NumTaxa_Txb
			objTaxaBoletoInfo.Empresa_Txb = Me.Empresa_Txb
			objTaxaBoletoInfo.ObraVen_Txb = Me.ObraVen_Txb
			objTaxaBoletoInfo.NumVen_Txb = Me.NumVen_Txb
            ' The five nullable columns are copied only when not null. A null column leaves that
            ' info field as the new TaxaBoletoInfo created it, whereas AddNew marks the target
            ' column null.
            If Not Me.IsColumnNull("Banco_Txb") Then
                objTaxaBoletoInfo.Banco_Txb = Me.Banco_Txb
            End If
			objTaxaBoletoInfo.TipoPrc_Txb = Me.TipoPrc_Txb
            If Not Me.IsColumnNull("ValTaxa_Txb") Then
                objTaxaBoletoInfo.ValTaxa_Txb = Me.ValTaxa_Txb
            End If
			objTaxaBoletoInfo.UsrCad_Txb = Me.UsrCad_Txb
			objTaxaBoletoInfo.NumParcGerPrc_Txb = Me.NumParcGerPrc_Txb
			objTaxaBoletoInfo.NumParcPrc_Txb = Me.NumParcPrc_Txb
            If Not Me.IsColumnNull("SeuNum_Txb") Then
                objTaxaBoletoInfo.SeuNum_Txb = Me.SeuNum_Txb
            End If
            If Not Me.IsColumnNull("DataCad_Txb") Then
                objTaxaBoletoInfo.DataCad_Txb = Me.DataCad_Txb
            End If
            If Not Me.IsColumnNull("Anexos_Txb") Then
                objTaxaBoletoInfo.Anexos_Txb = Me.Anexos_Txb
            End If

        End If

        Return objTaxaBoletoInfo
    End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of caching, so each command or
	''' condition uses the Parameter from its own call. Names are the column name with an "@"
	''' prefix, which GetInsertCommand relies on. The third argument is 0 for fixed-size types and
	''' the VarChar size otherwise: 5 for ObraVen_Txb, 3 for TipoPrc_Txb, 8 for UsrCad_Txb.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public class Parameters 
	
		
		Public Shared ReadOnly Property NumTaxa_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumTaxa_Txb", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Empresa_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Txb", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ObraVen_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVen_Txb", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property NumVen_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVen_Txb", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Banco_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Banco_Txb", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TipoPrc_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoPrc_Txb", SqlDbType.VarChar, 3)
			End Get
		End Property
		Public Shared ReadOnly Property ValTaxa_Txb() As Parameter
			Get
				' This is the only parameter typed with ADO's DataTypeEnum instead of SqlDbType.
				' It is also the only one given a fourth argument, 6, after the 18.
				Return UAUADODBUtil.CriaADODBAParameter("@ValTaxa_Txb", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property UsrCad_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Txb", SqlDbType.VarChar, 8)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcGerPrc_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcGerPrc_Txb", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumParcPrc_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumParcPrc_Txb", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property SeuNum_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SeuNum_Txb", SqlDbType.BigInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property DataCad_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Txb", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Anexos_Txb() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Txb", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End class
#End Region

#Region "ColumNames"

''' <summary>
''' COM-visible twin of ColumnNames, holding the same thirteen names as read-only instance
''' properties. ColumnNamesCOM returns the entity's shared instance. This class and ColumnNames must
''' change together when a column is added or renamed.
''' </summary>
<ComClass()>Public Class TaxaBoletoColumnNames
	
		
		Public ReadOnly Property NumTaxa_Txb() As String
			Get
				Return "NumTaxa_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property Empresa_Txb() As String
			Get
				Return "Empresa_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property ObraVen_Txb() As String
			Get
				Return "ObraVen_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property NumVen_Txb() As String
			Get
				Return "NumVen_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property Banco_Txb() As String
			Get
				Return "Banco_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property TipoPrc_Txb() As String
			Get
				Return "TipoPrc_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property ValTaxa_Txb() As String
			Get
				Return "ValTaxa_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property UsrCad_Txb() As String
			Get
				Return "UsrCad_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property NumParcGerPrc_Txb() As String
			Get
				Return "NumParcGerPrc_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property NumParcPrc_Txb() As String
			Get
				Return "NumParcPrc_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property SeuNum_Txb() As String
			Get
				Return "SeuNum_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property DataCad_Txb() As String
			Get
				Return "DataCad_Txb"
			End Get
		end Property		
		
		Public ReadOnly Property Anexos_Txb() As String
			Get
				Return "Anexos_Txb"
			End Get
		end Property		
		
	End Class
	''' <summary>
	''' Compile-time name constants, hidden from COM. The where, aggregate and join tear-offs use
	''' them as column names and as JoinConditions keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public class ColumnNames 	
		
		Public const NumTaxa_Txb As String = "NumTaxa_Txb"
		
		Public const Empresa_Txb As String = "Empresa_Txb"
		
		Public const ObraVen_Txb As String = "ObraVen_Txb"
		
		Public const NumVen_Txb As String = "NumVen_Txb"
		
		Public const Banco_Txb As String = "Banco_Txb"
		
		Public const TipoPrc_Txb As String = "TipoPrc_Txb"
		
		Public const ValTaxa_Txb As String = "ValTaxa_Txb"
		
		Public const UsrCad_Txb As String = "UsrCad_Txb"
		
		Public const NumParcGerPrc_Txb As String = "NumParcGerPrc_Txb"
		
		Public const NumParcPrc_Txb As String = "NumParcPrc_Txb"
		
		Public const SeuNum_Txb As String = "SeuNum_Txb"
		
		Public const DataCad_Txb As String = "DataCad_Txb"
		
		Public const Anexos_Txb As String = "Anexos_Txb"
		
	End class
#End Region	

	#Region "MyFields"

	''' <summary>
	''' Holds one settable Field slot per column, with no logic of its own. Its slots are read and
	''' written only through the GetField calls in the typed properties.
	''' </summary>
	Private class MyFields
	
	
			Public Property NumTaxa_Txb() As UAUADODB.Field
				Get
					return Me._NumTaxa_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._NumTaxa_Txb = Value
				End Set
			End Property
			Public Property Empresa_Txb() As UAUADODB.Field
				Get
					return Me._Empresa_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._Empresa_Txb = Value
				End Set
			End Property
			Public Property ObraVen_Txb() As UAUADODB.Field
				Get
					return Me._ObraVen_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._ObraVen_Txb = Value
				End Set
			End Property
			Public Property NumVen_Txb() As UAUADODB.Field
				Get
					return Me._NumVen_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._NumVen_Txb = Value
				End Set
			End Property
			Public Property Banco_Txb() As UAUADODB.Field
				Get
					return Me._Banco_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._Banco_Txb = Value
				End Set
			End Property
			Public Property TipoPrc_Txb() As UAUADODB.Field
				Get
					return Me._TipoPrc_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._TipoPrc_Txb = Value
				End Set
			End Property
			Public Property ValTaxa_Txb() As UAUADODB.Field
				Get
					return Me._ValTaxa_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._ValTaxa_Txb = Value
				End Set
			End Property
			Public Property UsrCad_Txb() As UAUADODB.Field
				Get
					return Me._UsrCad_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._UsrCad_Txb = Value
				End Set
			End Property
			Public Property NumParcGerPrc_Txb() As UAUADODB.Field
				Get
					return Me._NumParcGerPrc_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._NumParcGerPrc_Txb = Value
				End Set
			End Property
			Public Property NumParcPrc_Txb() As UAUADODB.Field
				Get
					return Me._NumParcPrc_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._NumParcPrc_Txb = Value
				End Set
			End Property
			Public Property SeuNum_Txb() As UAUADODB.Field
				Get
					return Me._SeuNum_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._SeuNum_Txb = Value
				End Set
			End Property
			Public Property DataCad_Txb() As UAUADODB.Field
				Get
					return Me._DataCad_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._DataCad_Txb = Value
				End Set
			End Property
			Public Property Anexos_Txb() As UAUADODB.Field
				Get
					return Me._Anexos_Txb
				End Get
				Set(ByVal Value As UAUADODB.Field)
					Me._Anexos_Txb = Value
				End Set
			End Property


				''' <summary>
				''' Each backing store starts as Nothing, the default for a reference field.
				''' </summary>
				Private _NumTaxa_Txb As UAUADODB.Field
				Private _Empresa_Txb As UAUADODB.Field
				Private _ObraVen_Txb As UAUADODB.Field
				Private _NumVen_Txb As UAUADODB.Field
				Private _Banco_Txb As UAUADODB.Field
				Private _TipoPrc_Txb As UAUADODB.Field
				Private _ValTaxa_Txb As UAUADODB.Field
				Private _UsrCad_Txb As UAUADODB.Field
				Private _NumParcGerPrc_Txb As UAUADODB.Field
				Private _NumParcPrc_Txb As UAUADODB.Field
				Private _SeuNum_Txb As UAUADODB.Field
				Private _DataCad_Txb As UAUADODB.Field
				Private _Anexos_Txb As UAUADODB.Field
	End class

	#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Binds to the entity that created it and reaches that entity's Query through the private
    ''' _entity field. The column properties cache the first WhereParameter they get from TearOff,
    ''' so reading Where.Banco_Txb twice registers one condition and returns the same object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off is created once. Unlike the caching properties, each of its own column
		''' reads makes and registers a new condition, so reading TearOff.Banco_Txb twice adds two
		''' equality conditions on that column.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				if _tearOff is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumTaxa_Txb() As WhereParameter
				Get
					' Every tear-off condition is created with Operand.Equal and the column's
					' Parameter. It is registered under the entity's QuerySource before being
					' returned, so it is part of the query even when the result is ignored.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTaxa_Txb, Parameters.NumTaxa_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Txb, Parameters.Empresa_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVen_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVen_Txb, Parameters.ObraVen_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVen_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVen_Txb, Parameters.NumVen_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Banco_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_Txb, Parameters.Banco_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPrc_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPrc_Txb, Parameters.TipoPrc_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTaxa_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValTaxa_Txb, Parameters.ValTaxa_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Txb, Parameters.UsrCad_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcGerPrc_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcGerPrc_Txb, Parameters.NumParcGerPrc_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumParcPrc_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumParcPrc_Txb, Parameters.NumParcPrc_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SeuNum_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.SeuNum_Txb, Parameters.SeuNum_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Txb, Parameters.DataCad_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Txb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_Txb, Parameters.Anexos_Txb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End class
		#End Region	

		''' <summary>
		''' A cached value of Nothing means this column has no registered condition since
		''' construction or the last reset.
		''' </summary>
		Public ReadOnly Property NumTaxa_Txb() As WhereParameter 
			Get
				If _NumTaxa_Txb_W Is Nothing Then
					_NumTaxa_Txb_W = TearOff.NumTaxa_Txb
				End If
				Return _NumTaxa_Txb_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Txb() As WhereParameter 
			Get
				If _Empresa_Txb_W Is Nothing Then
					_Empresa_Txb_W = TearOff.Empresa_Txb
				End If
				Return _Empresa_Txb_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_Txb() As WhereParameter 
			Get
				If _ObraVen_Txb_W Is Nothing Then
					_ObraVen_Txb_W = TearOff.ObraVen_Txb
				End If
				Return _ObraVen_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumVen_Txb() As WhereParameter 
			Get
				If _NumVen_Txb_W Is Nothing Then
					_NumVen_Txb_W = TearOff.NumVen_Txb
				End If
				Return _NumVen_Txb_W
			End Get
		End Property

		Public ReadOnly Property Banco_Txb() As WhereParameter 
			Get
				If _Banco_Txb_W Is Nothing Then
					_Banco_Txb_W = TearOff.Banco_Txb
				End If
				Return _Banco_Txb_W
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Txb() As WhereParameter 
			Get
				If _TipoPrc_Txb_W Is Nothing Then
					_TipoPrc_Txb_W = TearOff.TipoPrc_Txb
				End If
				Return _TipoPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property ValTaxa_Txb() As WhereParameter 
			Get
				If _ValTaxa_Txb_W Is Nothing Then
					_ValTaxa_Txb_W = TearOff.ValTaxa_Txb
				End If
				Return _ValTaxa_Txb_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Txb() As WhereParameter 
			Get
				If _UsrCad_Txb_W Is Nothing Then
					_UsrCad_Txb_W = TearOff.UsrCad_Txb
				End If
				Return _UsrCad_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Txb() As WhereParameter 
			Get
				If _NumParcGerPrc_Txb_W Is Nothing Then
					_NumParcGerPrc_Txb_W = TearOff.NumParcGerPrc_Txb
				End If
				Return _NumParcGerPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Txb() As WhereParameter 
			Get
				If _NumParcPrc_Txb_W Is Nothing Then
					_NumParcPrc_Txb_W = TearOff.NumParcPrc_Txb
				End If
				Return _NumParcPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_Txb() As WhereParameter 
			Get
				If _SeuNum_Txb_W Is Nothing Then
					_SeuNum_Txb_W = TearOff.SeuNum_Txb
				End If
				Return _SeuNum_Txb_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Txb() As WhereParameter 
			Get
				If _DataCad_Txb_W Is Nothing Then
					_DataCad_Txb_W = TearOff.DataCad_Txb
				End If
				Return _DataCad_Txb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Txb() As WhereParameter 
			Get
				If _Anexos_Txb_W Is Nothing Then
					_Anexos_Txb_W = TearOff.Anexos_Txb
				End If
				Return _Anexos_Txb_W
			End Get
		End Property


		Private _NumTaxa_Txb_W As WhereParameter = Nothing
		Private _Empresa_Txb_W As WhereParameter = Nothing
		Private _ObraVen_Txb_W As WhereParameter = Nothing
		Private _NumVen_Txb_W As WhereParameter = Nothing
		Private _Banco_Txb_W As WhereParameter = Nothing
		Private _TipoPrc_Txb_W As WhereParameter = Nothing
		Private _ValTaxa_Txb_W As WhereParameter = Nothing
		Private _UsrCad_Txb_W As WhereParameter = Nothing
		Private _NumParcGerPrc_Txb_W As WhereParameter = Nothing
		Private _NumParcPrc_Txb_W As WhereParameter = Nothing
		Private _SeuNum_Txb_W As WhereParameter = Nothing
		Private _DataCad_Txb_W As WhereParameter = Nothing
		Private _Anexos_Txb_W As WhereParameter = Nothing
			
		''' <summary>
		''' Clears all thirteen caches and flushes the query's where parameters together. Clearing
		''' only the caches would leave conditions in the query that no property returns; flushing
		''' only the query would leave cached objects that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumTaxa_Txb_W = Nothing
		_Empresa_Txb_W = Nothing
		_ObraVen_Txb_W = Nothing
		_NumVen_Txb_W = Nothing
		_Banco_Txb_W = Nothing
		_TipoPrc_Txb_W = Nothing
		_ValTaxa_Txb_W = Nothing
		_UsrCad_Txb_W = Nothing
		_NumParcGerPrc_Txb_W = Nothing
		_NumParcPrc_Txb_W = Nothing
		_SeuNum_Txb_W = Nothing
		_DataCad_Txb_W = Nothing
		_Anexos_Txb_W = Nothing

			' After the flush, the next read of any column property registers a fresh condition.
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: cached per-column properties over a tear-off whose reads
    ''' each create and register an AggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				if _tearOff is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				end if

				return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates an AggregateParameter from the column name and Parameter and adds it
		''' with AddAggregateParameter. It takes no operand.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumTaxa_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTaxa_Txb, Parameters.NumTaxa_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Txb, Parameters.Empresa_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObraVen_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVen_Txb, Parameters.ObraVen_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumVen_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVen_Txb, Parameters.NumVen_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Banco_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Txb, Parameters.Banco_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPrc_Txb, Parameters.TipoPrc_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValTaxa_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValTaxa_Txb, Parameters.ValTaxa_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Txb, Parameters.UsrCad_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGerPrc_Txb, Parameters.NumParcGerPrc_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumParcPrc_Txb, Parameters.NumParcPrc_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SeuNum_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_Txb, Parameters.SeuNum_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Txb, Parameters.DataCad_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Txb() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_Txb, Parameters.Anexos_Txb)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End class
		#End Region	

		''' <summary>
		''' Caches the first aggregate parameter per column, so repeated reads add it to the query
		''' once.
		''' </summary>
		Public ReadOnly Property NumTaxa_Txb() As AggregateParameter 
			Get
				If _NumTaxa_Txb_W Is Nothing Then
					_NumTaxa_Txb_W = TearOff.NumTaxa_Txb
				End If
				Return _NumTaxa_Txb_W
			End Get
		End Property

		Public ReadOnly Property Empresa_Txb() As AggregateParameter 
			Get
				If _Empresa_Txb_W Is Nothing Then
					_Empresa_Txb_W = TearOff.Empresa_Txb
				End If
				Return _Empresa_Txb_W
			End Get
		End Property

		Public ReadOnly Property ObraVen_Txb() As AggregateParameter 
			Get
				If _ObraVen_Txb_W Is Nothing Then
					_ObraVen_Txb_W = TearOff.ObraVen_Txb
				End If
				Return _ObraVen_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumVen_Txb() As AggregateParameter 
			Get
				If _NumVen_Txb_W Is Nothing Then
					_NumVen_Txb_W = TearOff.NumVen_Txb
				End If
				Return _NumVen_Txb_W
			End Get
		End Property

		Public ReadOnly Property Banco_Txb() As AggregateParameter 
			Get
				If _Banco_Txb_W Is Nothing Then
					_Banco_Txb_W = TearOff.Banco_Txb
				End If
				Return _Banco_Txb_W
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Txb() As AggregateParameter 
			Get
				If _TipoPrc_Txb_W Is Nothing Then
					_TipoPrc_Txb_W = TearOff.TipoPrc_Txb
				End If
				Return _TipoPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property ValTaxa_Txb() As AggregateParameter 
			Get
				If _ValTaxa_Txb_W Is Nothing Then
					_ValTaxa_Txb_W = TearOff.ValTaxa_Txb
				End If
				Return _ValTaxa_Txb_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Txb() As AggregateParameter 
			Get
				If _UsrCad_Txb_W Is Nothing Then
					_UsrCad_Txb_W = TearOff.UsrCad_Txb
				End If
				Return _UsrCad_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Txb() As AggregateParameter 
			Get
				If _NumParcGerPrc_Txb_W Is Nothing Then
					_NumParcGerPrc_Txb_W = TearOff.NumParcGerPrc_Txb
				End If
				Return _NumParcGerPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Txb() As AggregateParameter 
			Get
				If _NumParcPrc_Txb_W Is Nothing Then
					_NumParcPrc_Txb_W = TearOff.NumParcPrc_Txb
				End If
				Return _NumParcPrc_Txb_W
			End Get
		End Property

		Public ReadOnly Property SeuNum_Txb() As AggregateParameter 
			Get
				If _SeuNum_Txb_W Is Nothing Then
					_SeuNum_Txb_W = TearOff.SeuNum_Txb
				End If
				Return _SeuNum_Txb_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Txb() As AggregateParameter 
			Get
				If _DataCad_Txb_W Is Nothing Then
					_DataCad_Txb_W = TearOff.DataCad_Txb
				End If
				Return _DataCad_Txb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Txb() As AggregateParameter 
			Get
				If _Anexos_Txb_W Is Nothing Then
					_Anexos_Txb_W = TearOff.Anexos_Txb
				End If
				Return _Anexos_Txb_W
			End Get
		End Property


			Private _NumTaxa_Txb_W As AggregateParameter = Nothing
			Private _Empresa_Txb_W As AggregateParameter = Nothing
			Private _ObraVen_Txb_W As AggregateParameter = Nothing
			Private _NumVen_Txb_W As AggregateParameter = Nothing
			Private _Banco_Txb_W As AggregateParameter = Nothing
			Private _TipoPrc_Txb_W As AggregateParameter = Nothing
			Private _ValTaxa_Txb_W As AggregateParameter = Nothing
			Private _UsrCad_Txb_W As AggregateParameter = Nothing
			Private _NumParcGerPrc_Txb_W As AggregateParameter = Nothing
			Private _NumParcPrc_Txb_W As AggregateParameter = Nothing
			Private _SeuNum_Txb_W As AggregateParameter = Nothing
			Private _DataCad_Txb_W As AggregateParameter = Nothing
			Private _Anexos_Txb_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Same pairing as WhereClauseReset: the caches are cleared and FlushAggregateParameters
		''' empties the query's side, so the next read registers again.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumTaxa_Txb_W = Nothing
		_Empresa_Txb_W = Nothing
		_ObraVen_Txb_W = Nothing
		_NumVen_Txb_W = Nothing
		_Banco_Txb_W = Nothing
		_TipoPrc_Txb_W = Nothing
		_ValTaxa_Txb_W = Nothing
		_UsrCad_Txb_W = Nothing
		_NumParcGerPrc_Txb_W = Nothing
		_NumParcPrc_Txb_W = Nothing
		_SeuNum_Txb_W = Nothing
		_DataCad_Txb_W = Nothing
		_Anexos_Txb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End class

#End Region	

#Region "Retrieve by Dynamic Joins"

    ''' <summary>
    ''' Thin wrapper over one JoinParameter taken from JoinsProxy. Conditions live in that
    ''' JoinParameter's JoinConditions dictionary, keyed by name, not in this wrapper. Several
    ''' wrappers over the same JoinParameter therefore see the same conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class JoinClause
		
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' Creates the tear-off once per wrapper, passing it the JoinParameter itself rather than
		''' this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				if _tearOff is Nothing then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				end if

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one checks the dictionary first. It
        ''' creates a condition only when the column name is absent, so repeated reads return the
        ''' one stored condition. New conditions carry the table name "TaxaBoleto" and
        ''' Operand.Equal.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumTaxa_Txb() As JoinCondition
			Get
                ' The key is the bare column name, for example "NumTaxa_Txb". AddJoinCondition
                ' with no FromJoinClause produces the same form of key.
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTaxa_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumTaxa_Txb, Parameters.NumTaxa_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.NumTaxa_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property Empresa_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_Txb, Parameters.Empresa_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.Empresa_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property ObraVen_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraVen_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ObraVen_Txb, Parameters.ObraVen_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.ObraVen_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property NumVen_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVen_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumVen_Txb, Parameters.NumVen_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.NumVen_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property Banco_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_Txb, Parameters.Banco_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.Banco_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPrc_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoPrc_Txb, Parameters.TipoPrc_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.TipoPrc_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property ValTaxa_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTaxa_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.ValTaxa_Txb, Parameters.ValTaxa_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.ValTaxa_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property UsrCad_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_Txb, Parameters.UsrCad_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.UsrCad_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcGerPrc_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumParcGerPrc_Txb, Parameters.NumParcGerPrc_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.NumParcGerPrc_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumParcPrc_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumParcPrc_Txb, Parameters.NumParcPrc_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.NumParcPrc_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property SeuNum_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.SeuNum_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.SeuNum_Txb, Parameters.SeuNum_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.SeuNum_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property DataCad_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_Txb, Parameters.DataCad_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.DataCad_Txb)
                End If
			End Get
		End Property

		Public ReadOnly Property Anexos_Txb() As JoinCondition
			Get
                If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_Txb) Then
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_Txb, Parameters.Anexos_Txb, "", WhereParameter.Operand.Equal, False, Nothing, "TaxaBoleto")
                    Me._clause.AddJoinCondition(where)
                    Return where
                Else
                    Return Me._clause.JoinConditions(ColumnNames.Anexos_Txb)
                End If
			End Get
		End Property


			Private _clause as JoinParameter
        End Class
		#End Region	

		''' <summary>
		''' Per-wrapper cache. JoinsProxy returns a new JoinClause on each lookup, so this cache
		''' lasts only for one wrapper. The dictionary check in the tear-off still returns the
		''' stored condition.
		''' </summary>
		Public ReadOnly Property NumTaxa_Txb() As JoinCondition 
			Get
			If _NumTaxa_Txb_J Is Nothing Then
					_NumTaxa_Txb_J = TearOff.NumTaxa_Txb
				End If
				Return _NumTaxa_Txb_J
			End Get
		End Property

		Public ReadOnly Property Empresa_Txb() As JoinCondition 
			Get
			If _Empresa_Txb_J Is Nothing Then
					_Empresa_Txb_J = TearOff.Empresa_Txb
				End If
				Return _Empresa_Txb_J
			End Get
		End Property

		Public ReadOnly Property ObraVen_Txb() As JoinCondition 
			Get
			If _ObraVen_Txb_J Is Nothing Then
					_ObraVen_Txb_J = TearOff.ObraVen_Txb
				End If
				Return _ObraVen_Txb_J
			End Get
		End Property

		Public ReadOnly Property NumVen_Txb() As JoinCondition 
			Get
			If _NumVen_Txb_J Is Nothing Then
					_NumVen_Txb_J = TearOff.NumVen_Txb
				End If
				Return _NumVen_Txb_J
			End Get
		End Property

		Public ReadOnly Property Banco_Txb() As JoinCondition 
			Get
			If _Banco_Txb_J Is Nothing Then
					_Banco_Txb_J = TearOff.Banco_Txb
				End If
				Return _Banco_Txb_J
			End Get
		End Property

		Public ReadOnly Property TipoPrc_Txb() As JoinCondition 
			Get
			If _TipoPrc_Txb_J Is Nothing Then
					_TipoPrc_Txb_J = TearOff.TipoPrc_Txb
				End If
				Return _TipoPrc_Txb_J
			End Get
		End Property

		Public ReadOnly Property ValTaxa_Txb() As JoinCondition 
			Get
			If _ValTaxa_Txb_J Is Nothing Then
					_ValTaxa_Txb_J = TearOff.ValTaxa_Txb
				End If
				Return _ValTaxa_Txb_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_Txb() As JoinCondition 
			Get
			If _UsrCad_Txb_J Is Nothing Then
					_UsrCad_Txb_J = TearOff.UsrCad_Txb
				End If
				Return _UsrCad_Txb_J
			End Get
		End Property

		Public ReadOnly Property NumParcGerPrc_Txb() As JoinCondition 
			Get
			If _NumParcGerPrc_Txb_J Is Nothing Then
					_NumParcGerPrc_Txb_J = TearOff.NumParcGerPrc_Txb
				End If
				Return _NumParcGerPrc_Txb_J
			End Get
		End Property

		Public ReadOnly Property NumParcPrc_Txb() As JoinCondition 
			Get
			If _NumParcPrc_Txb_J Is Nothing Then
					_NumParcPrc_Txb_J = TearOff.NumParcPrc_Txb
				End If
				Return _NumParcPrc_Txb_J
			End Get
		End Property

		Public ReadOnly Property SeuNum_Txb() As JoinCondition 
			Get
			If _SeuNum_Txb_J Is Nothing Then
					_SeuNum_Txb_J = TearOff.SeuNum_Txb
				End If
				Return _SeuNum_Txb_J
			End Get
		End Property

		Public ReadOnly Property DataCad_Txb() As JoinCondition 
			Get
			If _DataCad_Txb_J Is Nothing Then
					_DataCad_Txb_J = TearOff.DataCad_Txb
				End If
				Return _DataCad_Txb_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Txb() As JoinCondition 
			Get
			If _Anexos_Txb_J Is Nothing Then
					_Anexos_Txb_J = TearOff.Anexos_Txb
				End If
				Return _Anexos_Txb_J
			End Get
		End Property


			Private _NumTaxa_Txb_J As JoinCondition = Nothing
			Private _Empresa_Txb_J As JoinCondition = Nothing
			Private _ObraVen_Txb_J As JoinCondition = Nothing
			Private _NumVen_Txb_J As JoinCondition = Nothing
			Private _Banco_Txb_J As JoinCondition = Nothing
			Private _TipoPrc_Txb_J As JoinCondition = Nothing
			Private _ValTaxa_Txb_J As JoinCondition = Nothing
			Private _UsrCad_Txb_J As JoinCondition = Nothing
			Private _NumParcGerPrc_Txb_J As JoinCondition = Nothing
			Private _NumParcPrc_Txb_J As JoinCondition = Nothing
			Private _SeuNum_Txb_J As JoinCondition = Nothing
			Private _DataCad_Txb_J As JoinCondition = Nothing
			Private _Anexos_Txb_J As JoinCondition = Nothing

		''' <summary>
		''' Forwards to the JoinParameter, which keeps the list of result columns from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared dictionary and this wrapper's caches together. Other JoinClause
		''' wrappers over the same JoinParameter keep their own caches.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumTaxa_Txb_J = Nothing
			Me._Empresa_Txb_J = Nothing
			Me._ObraVen_Txb_J = Nothing
			Me._NumVen_Txb_J = Nothing
			Me._Banco_Txb_J = Nothing
			Me._TipoPrc_Txb_J = Nothing
			Me._ValTaxa_Txb_J = Nothing
			Me._UsrCad_Txb_J = Nothing
			Me._NumParcGerPrc_Txb_J = Nothing
			Me._NumParcPrc_Txb_J = Nothing
			Me._SeuNum_Txb_J = Nothing
			Me._DataCad_Txb_J = Nothing
			Me._Anexos_Txb_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
					Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim NameWithTable As String

			If FromJoinClause Is Nothing Then
                NameWithTable = ColumnParameter.Name.Replace("@", "")
            Else
                NameWithTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' When the key already exists, the stored condition is returned and the Operand
            ' argument is not applied to it.
            If Me._joinparameter.JoinConditions.ContainsKey(NameWithTable) Then
                Return Me._joinparameter.JoinConditions(NameWithTable)
            Else
                ' New conditions from this method get Nothing as table name, whereas the tear-off
                ' conditions carry "TaxaBoleto".
                Dim where As JoinCondition = New JoinCondition(NameWithTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
                Return where
            End If
		End Function

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Typed view over the base ListJoinsParameter. It is registered with the query by the entity's
    ''' Joins property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. It wraps the found JoinParameter in a new JoinClause on every
        ''' call and returns Nothing for an unknown alias, so callers must check for Nothing before
        ''' using the result.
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

    End Class

#End Region

End Class

#End Region
