' Maps rows of the UnidadeProprietarioHist table onto a SqlClientEntity and exposes each of its
' fourteen columns as a typed property and a string property, both reading and writing the current
' row of the loaded recordset. Rows come in through LoadAll or LoadByPrimaryKey. They are changed
' through AddNew, Insert, Alter and Delete, each of which runs a validation step first, and they
' leave as an info object through GetInfoData. The overrides GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand supply the write commands, taking their typed parameters from the nested
' Parameters class and their names from ColumnNames. Where, Aggregate and Joins each hold one
' lazily created helper per entity, and their column properties register conditions on the
' entity's shared Query, where they build up until the matching reset clears them. QuerySource,
' set in the constructor, is the table name that every query and command here reads.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Being MustInherit, this class is only used through a derived type. Every data access call it
''' makes (GetField, LoadFromSql, Query, the cursor moves and the null checks) goes to the
''' SqlClientEntity chain through MyBase or Me.
''' </summary>
Public MustInherit Class _UnidadeProprietarioHist
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must hold the table name before any load, command or where registration,
        ' because all of them read it to name the table. It is set once here and nowhere else in
        ' this class.
        Me.QuerySource = "UnidadeProprietarioHist"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. AddNew(info) below calls MyBase.AddNew directly, not this
    ''' override, so code added here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the statement has no placeholders.
        Dim parametros As ListDictionary = Nothing
        ' Returns the result of the base LoadFromSql unchanged. Unlike the other statements in
        ' this class, the table name is not put in square brackets here.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads rows for one key value in three steps. First it builds a parameter declaration block
    ''' from a one-entry list, then it appends the SELECT, and last it appends the WHERE text that
    ''' GetWherePrimaryKey returns. For key 7, the list carries 7 under the Num_unph parameter, and
    ''' the statement ends with whatever WHERE text the base builds for the key column.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_unph As Integer) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim pkWhere As String = ""

        ' The parameter object comes from Parameters.Num_unph, so its name and type match the ones
        ' used by the insert and delete commands.
        parametros.Add(_UnidadeProprietarioHist.Parameters.Num_unph, Num_unph)

        ' CriaDeclaracaoParametros turns the list into leading text for the batch.
        ' GetDeleteCommand uses the same helper, so both key-based statements start the same way.
        Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' pkWhere is still empty at this point, so nothing follows "WHERE " yet. The condition is
        ' added only by the concatenation in the return line.
        _Sql = _Sql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + pkWhere

        ' The WHERE text comes entirely from the base class, which works from the key names
        ' returned by GetPrimaryKeyFields.
        pkWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_Sql + pkWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cached instance for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private atz As _UnidadeProprietarioHist.UnidadeProprietarioHistColumnNames
    ''' <summary>
    ''' Returns one UnidadeProprietarioHistColumnNames per entity, created on the first call and
    ''' reused after that. COM callers get the column names as properties of an instance instead of
    ''' as the constants in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As _UnidadeProprietarioHist.UnidadeProprietarioHistColumnNames
        If atz Is Nothing Then
            atz = New UnidadeProprietarioHistColumnNames()
        End If

        Return atz
    End Function

#Region "Columns Properties"

    ''' <summary>
    ''' This is the identity key. GetInsertCommand leaves it out of the insert column list and reads
    ''' it back as an output parameter, so a value set here before an insert is not the value the
    ''' insert writes.
    ''' </summary>
    Public Overridable Property Num_unph As Integer
        Get
            ' Every typed getter passes its slot in fields and the column name to GetField, then
            ' converts the result with the matching typed reader. Every setter passes the same
            ' field to the matching typed writer.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_unph, ColumnNames.Num_unph))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_unph, ColumnNames.Num_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' Short here pairs with the SmallInt parameter declared in Parameters, and a type change has
    ''' to be made on both sides. EmpresaCalcReceita_unph follows the same pairing.
    ''' </summary>
    Public Overridable Property Empresa_unph As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_unph, ColumnNames.Empresa_unph))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_unph, ColumnNames.Empresa_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' Integer, matching the Int parameter in Parameters. NumPer_unph, CodPes_unph and NumHist_unph
    ''' use the same pairing.
    ''' </summary>
    Public Overridable Property Prod_unph As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_unph, ColumnNames.Prod_unph))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Prod_unph, ColumnNames.Prod_unph), value)
        End Set
    End Property

    Public Overridable Property NumPer_unph As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPer_unph, ColumnNames.NumPer_unph))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPer_unph, ColumnNames.NumPer_unph), value)
        End Set
    End Property

    Public Overridable Property CodPes_unph As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_unph, ColumnNames.CodPes_unph))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_unph, ColumnNames.CodPes_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' Double, matching the adDouble parameter with precision 18 and scale 6 in Parameters.
    ''' </summary>
    Public Overridable Property PorcImovel_unph As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcImovel_unph, ColumnNames.PorcImovel_unph))
        End Get
        Set(ByVal value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcImovel_unph, ColumnNames.PorcImovel_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' String, matching the VarChar parameter of size 8. This column and EmpresaCalcReceita_unph
    ''' are the only two whose null state AddNew(info) and GetInfoData carry over explicitly.
    ''' </summary>
    Public Overridable Property UsrCad_unph As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_unph, ColumnNames.UsrCad_unph))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_unph, ColumnNames.UsrCad_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects an info whose DataCad_unph equals the midnight value it compares
    ''' against, so writes through the info methods need a real date here. DataVigencia_unph is
    ''' checked the same way.
    ''' </summary>
    Public Overridable Property DataCad_unph As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_unph, ColumnNames.DataCad_unph))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_unph, ColumnNames.DataCad_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, matching the TinyInt parameter in Parameters.
    ''' </summary>
    Public Overridable Property CobrarCPMF_unph As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CobrarCPMF_unph, ColumnNames.CobrarCPMF_unph))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CobrarCPMF_unph, ColumnNames.CobrarCPMF_unph), value)
        End Set
    End Property

    Public Overridable Property DataVigencia_unph As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVigencia_unph, ColumnNames.DataVigencia_unph))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVigencia_unph, ColumnNames.DataVigencia_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' NumHist_unph is an ordinary Integer column. It is neither the key nor the identity, so the
    ''' insert writes it like any other value.
    ''' </summary>
    Public Overridable Property NumHist_unph As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_unph, ColumnNames.NumHist_unph))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumHist_unph, ColumnNames.NumHist_unph), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean, matching the Bit parameter in Parameters. ParticipaCalcReceita_unph uses the same
    ''' pairing.
    ''' </summary>
    Public Overridable Property ParticipaSecuritizacao_unph As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaSecuritizacao_unph, ColumnNames.ParticipaSecuritizacao_unph))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ParticipaSecuritizacao_unph, ColumnNames.ParticipaSecuritizacao_unph), value)
        End Set
    End Property

    Public Overridable Property ParticipaCalcReceita_unph As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ParticipaCalcReceita_unph, ColumnNames.ParticipaCalcReceita_unph))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ParticipaCalcReceita_unph, ColumnNames.ParticipaCalcReceita_unph), value)
        End Set
    End Property

    Public Overridable Property EmpresaCalcReceita_unph As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaCalcReceita_unph, ColumnNames.EmpresaCalcReceita_unph))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaCalcReceita_unph, ColumnNames.EmpresaCalcReceita_unph), value)
        End Set
    End Property


#End Region

#Region "String Properties"

    ''' <summary>
    ''' The string properties give a null-aware view of each column. A null column reads as
    ''' String.Empty. Assigning String.Empty sets the column null, and so does assigning Nothing,
    ''' because VB compares a Nothing string as equal to an empty one. Any other text is parsed by
    ''' the matching SetXAsString and stored through the typed property, so setting s_Prod_unph to
    ''' "42" leaves Prod_unph at 42.
    ''' </summary>
    Public Overridable Property s_Num_unph As String
        Get
            ' The null check comes first so the typed reader never runs on a null column.
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.Num_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_unph, ColumnNames.Num_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.Num_unph)
            Else
                ' The value is stored through the typed property, not the field, so an override of
                ' Num_unph also sees writes made through the string form.
                Me.Num_unph = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is parsed by SetShortAsString, so it has to fit the Short range the SmallInt column
    ''' uses.
    ''' </summary>
    Public Overridable Property s_Empresa_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.Empresa_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_unph, ColumnNames.Empresa_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.Empresa_unph)
            Else
                Me.Empresa_unph = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.Prod_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_unph, ColumnNames.Prod_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.Prod_unph)
            Else
                Me.Prod_unph = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumPer_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.NumPer_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPer_unph, ColumnNames.NumPer_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.NumPer_unph)
            Else
                Me.NumPer_unph = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.CodPes_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_unph, ColumnNames.CodPes_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.CodPes_unph)
            Else
                Me.CodPes_unph = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through SetDoubleAsString on write and GetDoubleAsString on read, so the accepted
    ''' text format is whatever those two base methods use.
    ''' </summary>
    Public Overridable Property s_PorcImovel_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.PorcImovel_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcImovel_unph, ColumnNames.PorcImovel_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.PorcImovel_unph)
            Else
                Me.PorcImovel_unph = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for this string column, assigning an empty value stores null, not an empty string. An
    ''' empty UsrCad_unph therefore cannot be written through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.UsrCad_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_unph, ColumnNames.UsrCad_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.UsrCad_unph)
            Else
                Me.UsrCad_unph = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Writing goes through SetDateTimeAsString and reading through GetDateTimeAsString, so the
    ''' round-trip format is whatever those two base methods agree on.
    ''' </summary>
    Public Overridable Property s_DataCad_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.DataCad_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_unph, ColumnNames.DataCad_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.DataCad_unph)
            Else
                Me.DataCad_unph = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is parsed by SetByteAsString, so it has to fit the Byte range the TinyInt column uses.
    ''' </summary>
    Public Overridable Property s_CobrarCPMF_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.CobrarCPMF_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CobrarCPMF_unph, ColumnNames.CobrarCPMF_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.CobrarCPMF_unph)
            Else
                Me.CobrarCPMF_unph = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string makes this column null, and it is one of the two dates that
    ''' ValidaDadosNotNull checks on info-based writes.
    ''' </summary>
    Public Overridable Property s_DataVigencia_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.DataVigencia_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVigencia_unph, ColumnNames.DataVigencia_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.DataVigencia_unph)
            Else
                Me.DataVigencia_unph = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumHist_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.NumHist_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_unph, ColumnNames.NumHist_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.NumHist_unph)
            Else
                Me.NumHist_unph = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is parsed by SetBooleanAsString, and the value is read back through GetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_ParticipaSecuritizacao_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.ParticipaSecuritizacao_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ParticipaSecuritizacao_unph, ColumnNames.ParticipaSecuritizacao_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.ParticipaSecuritizacao_unph)
            Else
                Me.ParticipaSecuritizacao_unph = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParticipaCalcReceita_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.ParticipaCalcReceita_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ParticipaCalcReceita_unph, ColumnNames.ParticipaCalcReceita_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.ParticipaCalcReceita_unph)
            Else
                Me.ParticipaCalcReceita_unph = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Empresa_unph, parsed as Short.
    ''' </summary>
    Public Overridable Property s_EmpresaCalcReceita_unph As String
        Get
            If Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.EmpresaCalcReceita_unph) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaCalcReceita_unph, ColumnNames.EmpresaCalcReceita_unph))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_UnidadeProprietarioHist.ColumnNames.EmpresaCalcReceita_unph)
            Else
                Me.EmpresaCalcReceita_unph = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Backing field for Where. It stays Nothing until the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Creates one WhereClause per entity on the first read. Its column properties cache the
    ''' parameters they register, so reading Where.Prod_unph twice still adds only one condition to
    ''' the query.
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
    ''' Creates one AggregateClause per entity on the first read. It follows the same caching rule
    ''' as Where, so each column adds at most one aggregate until AggregateClauseReset.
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
    ''' Builds an INSERT that lists every non-key column and returns the new key in the same batch.
    ''' The column list and the placeholders come from the command's own parameter collection, so
    ''' they cannot drift from what CreateParameters appends.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim campos As StringBuilder = New StringBuilder()
        Dim valores As StringBuilder = New StringBuilder()


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all fourteen parameters, with Num_unph last, and does so before the loop reads
        ' them.
        CreateParameters(cmd)

        ' Walks the parameters in the order CreateParameters appended them. Each one except the
        ' key becomes a bracketed column name, with the "@" removed, plus one "?" placeholder. The
        ' thirteen non-key parameters give thirteen names and thirteen placeholders, and each list
        ' ends with a comma.
        For Each p As UAUADODB.Parameter In cmd.Parameters
            ' Parameters are compared by name, so the key parameter's name must stay equal to the
            ' one Parameters.Num_unph returns.
            If p.Name <> _UnidadeProprietarioHist.Parameters.Num_unph.Name Then
                campos.Append("[")
                campos.Append(p.Name.Replace("@", ""))
                campos.Append("],")

                valores.Append("?,")
            End If
        Next

        Dim paramRetorno As UAUADODB.Parameter = New UAUADODB.Parameter()
        ' Marks the key parameter as output. CreateParameters appends it last, so it lines up with
        ' the final positional "?" that receives SCOPE_IDENTITY().
        cmd.Parameters(_UnidadeProprietarioHist.Parameters.Num_unph.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from each list; for example,
        ' "[Empresa_unph],[Prod_unph]," becomes "[Empresa_unph],[Prod_unph]". campos is never
        ' empty here, because CreateParameters supplies thirteen non-key parameters. The INSERT
        ' and the SELECT run as one batch, so SCOPE_IDENTITY() returns the identity produced in
        ' this scope.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1), "?")

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same fourteen parameters as the insert, key included, and lets the base
    ''' GetSQLUpdate build the statement text from that collection. The order fixed in
    ''' CreateParameters is the order that method receives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text starts with the declaration block built from
    ''' the command and ends with a DELETE that uses the base WHERE text for the primary key.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.Num_unph)
        ' CommandText is assigned here and appended to on the next line, so the declarations come
        ' before the DELETE in the batch.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column, with Num_unph last. The insert depends on this order: its
    ''' placeholders are positional, so the non-key values come first in column-list order and the
    ''' key sits where the trailing output placeholder is. A new column needs a line before the
    ''' Num_unph line and a matching Parameters entry.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.Empresa_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.Prod_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.NumPer_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.CodPes_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.PorcImovel_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.UsrCad_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.DataCad_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.CobrarCPMF_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.DataVigencia_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.NumHist_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.ParticipaSecuritizacao_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.ParticipaCalcReceita_unph)
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.EmpresaCalcReceita_unph)
        ' Keep this line last; GetInsertCommand depends on the key being the final parameter.
        cmd.Parameters.Append(_UnidadeProprietarioHist.Parameters.Num_unph)

    End Sub

    ''' <summary>
    ''' The key is the single column Num_unph. ColumnNames.Num_unph holds the same name, and with
    ''' "@" in front it is the name of Parameters.Num_unph.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_unph"}
    End Function

    ''' <summary>
    ''' The identity column is the key column. This is why GetInsertCommand leaves it out of the
    ''' column list and reads it back through SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_unph"
    End Function

    ''' <summary>
    ''' Positions the cursor by a zero-based row index, starting from the first row each time.
    ''' Index 0 or less stays on the first row. With 5 rows, Index 2 rewinds and moves twice,
    ''' landing on the third row. Index 5 or more makes one move per row after the first,
    ''' which leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' With RowCount 0, even Index 0 takes this branch. The loop then runs from 0 to -2, so its
        ' body never executes and only the Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()

            ' Runs RowCount - 1 times from the first row.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes land here as well and end on the first row.
            Me.Rewind()
        Else
            Me.Rewind()

            ' Moves Index times from the first row. With Index 3 and 5 rows, i runs from 0 to 2
            ' and the cursor stops on the fourth row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until the first read.
    ''' </summary>
    Private _joins As JoinsProxy
    ''' <summary>
    ''' Creates the JoinsProxy on the first read and registers it with Query.SetJoins at the same
    ''' moment, so the query and this property share one object for the life of the entity.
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

#Region "Validações"

    ''' <summary>
    ''' AddNew(info), Insert and Alter all pass through here. The Try only rethrows with Throw,
    ''' which keeps the original stack trace, so an exception from ValidaDadosNotNull reaches the
    ''' caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo)
        Try
            ValidaDadosNotNull(objUnidadeProprietarioHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this before any deletion, so an exception thrown here stops the
    ''' delete before the database is touched. With the body empty, every key passes.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_unph As Integer)
        'Utilizado para validar regras para DELETE, podendo ser utilizadas as propriedades da Info.
    End Sub

    ''' <summary>
    ''' Collects the name of each date column that equals the compared midnight value into one
    ''' comma-terminated list, then throws a single ExceptionValoresInvalidos carrying it. With both
    ''' dates missing, the list is "DataCad_unph,DataVigencia_unph,"; with neither missing, nothing
    ''' is thrown. Only these two columns are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo)
        Dim CollMsgValida As String = ""
        Try

            ' A date equal to the value CDate gives for this midnight string counts as missing.
            If objUnidadeProprietarioHistInfo.DataCad_unph = CDate("#12:00:00 AM#") Then
                CollMsgValida = CollMsgValida & _UnidadeProprietarioHist.ColumnNames.DataCad_unph & ","
            End If
            If objUnidadeProprietarioHistInfo.DataVigencia_unph = CDate("#12:00:00 AM#") Then
                CollMsgValida = CollMsgValida & _UnidadeProprietarioHist.ColumnNames.DataVigencia_unph & ","
            End If
            ' The throw happens only after both checks have run, so the caller learns about every
            ' missing date at once.
            If CollMsgValida <> "" Then
                Throw New ExceptionValoresInvalidos("", CollMsgValida)
            End If
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Sub


#End Region

#Region "Métodos Padrões"

    ''' <summary>
    ''' Puts the info's values into a row of the loaded recordset without touching the database.
    ''' When rows are already loaded, it first looks for one with the same key. If the find
    ''' succeeds, the cursor stays there and the assignments below overwrite that row; if not, a
    ''' blank row is appended. Num_unph itself is never assigned here, so an appended row's key is
    ''' whatever the base AddNew gives it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo)
        Try
            ' Validation runs before the recordset is touched, so an info with a missing date
            ' leaves the rows unchanged.
            ValidaDados(objUnidadeProprietarioHistInfo)
            If RowCount <> 0 Then 'Só pode usar o Findbyprimarykey caso já exista
                'registro na coleção        
                'Caso encontre o registro, não faz nada.
                FindByPrimaryKey(objUnidadeProprietarioHistInfo)
                ' EOF after the find means no loaded row matched the key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                'Caso a coleção esteja vazia, adiciona um registro novo
                MyBase.AddNew()
            End If
            ' From here on, the assignments write to whichever row is current: the one found by
            ' key or the one just appended.
            Empresa_unph = objUnidadeProprietarioHistInfo.Empresa_unph
            Prod_unph = objUnidadeProprietarioHistInfo.Prod_unph
            NumPer_unph = objUnidadeProprietarioHistInfo.NumPer_unph
            CodPes_unph = objUnidadeProprietarioHistInfo.CodPes_unph
            PorcImovel_unph = objUnidadeProprietarioHistInfo.PorcImovel_unph
            ' UsrCad_unph and EmpresaCalcReceita_unph keep the info's null state. The other
            ' columns are assigned straight from the info's typed properties, so they receive
            ' whatever value those properties return.
            If objUnidadeProprietarioHistInfo.IsColumnNull(objUnidadeProprietarioHistInfo.ColumnNames().UsrCad_unph) Then
                SetColumnNull(objUnidadeProprietarioHistInfo.ColumnNames().UsrCad_unph)
            Else
                UsrCad_unph = objUnidadeProprietarioHistInfo.UsrCad_unph
            End If
            DataCad_unph = objUnidadeProprietarioHistInfo.DataCad_unph
            CobrarCPMF_unph = objUnidadeProprietarioHistInfo.CobrarCPMF_unph
            DataVigencia_unph = objUnidadeProprietarioHistInfo.DataVigencia_unph
            NumHist_unph = objUnidadeProprietarioHistInfo.NumHist_unph
            ParticipaSecuritizacao_unph = objUnidadeProprietarioHistInfo.ParticipaSecuritizacao_unph
            ParticipaCalcReceita_unph = objUnidadeProprietarioHistInfo.ParticipaCalcReceita_unph
            If objUnidadeProprietarioHistInfo.IsColumnNull(objUnidadeProprietarioHistInfo.ColumnNames().EmpresaCalcReceita_unph) Then
                SetColumnNull(objUnidadeProprietarioHistInfo.ColumnNames().EmpresaCalcReceita_unph)
            Else
                EmpresaCalcReceita_unph = objUnidadeProprietarioHistInfo.EmpresaCalcReceita_unph
            End If
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, hands it to the base Insert, and then returns whatever Num_unph the info
    ''' holds once that call has run.
    ''' </summary>
    Public Function Insert(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo) As Integer
        Try
            ValidaDados(objUnidadeProprietarioHistInfo)
            MyBase.Insert(objUnidadeProprietarioHistInfo)
            Return objUnidadeProprietarioHistInfo.Num_unph
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same date validation as Insert before handing the info to the base Alter, so an
    ''' info with either date missing never reaches it.
    ''' </summary>
    Public Sub Alter(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo)
        Try
            ValidaDados(objUnidadeProprietarioHistInfo)
            MyBase.Alter(objUnidadeProprietarioHistInfo)
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and delegates to the info overload. ValidaDELETE
    ''' therefore runs twice for the same key, once here and once in that overload.
    ''' </summary>
    Public Sub Delete(ByVal Num_unph As Integer)
        Try
            ValidaDELETE(Num_unph)
            Dim objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo = New UnidadeProprietarioHistInfo
            objUnidadeProprietarioHistInfo.Num_unph = Num_unph
            Delete(objUnidadeProprietarioHistInfo)
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Sub

    '-- Coloquei para passar a info.
    Public Sub Delete(ByVal objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo)
        Dim objUnidadeProprietarioHist As UnidadeProprietarioHist = New UnidadeProprietarioHist
        Try
            ValidaDELETE(objUnidadeProprietarioHistInfo.Num_unph)
            ' After the database delete, the matching row is also removed from the loaded
            ' recordset, when any rows are loaded, so the in-memory rows agree with the table.
            MyBase.Delete(objUnidadeProprietarioHistInfo)
            If RowCount <> 0 Then
                ' The position and filter are saved first because FindByPrimaryKey moves the
                ' cursor, and they are put back once the local row is gone.
                ArmazenarPosicaoEFiltro()
                ' A separate info holding only the key is used for the search, so FindByPrimaryKey
                ' sees no other field of the caller's info.
                Dim objUnidadeProprietarioHistInfoFBPK As UnidadeProprietarioHistInfo = New UnidadeProprietarioHistInfo()
                objUnidadeProprietarioHistInfoFBPK.Num_unph = objUnidadeProprietarioHistInfo.Num_unph
                Me.FindByPrimaryKey(objUnidadeProprietarioHistInfoFBPK)
                ' If no loaded row has that key, the recordset is left as it was and only the
                ' position is restored.
                If Not Me.DefaultView.EOF Then
                    ' The current row is deleted from the view, and the change is accepted for
                    ' that same row at once.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            'Caso queira tratar alguma exception, crie uma classe que herde de IExceptionTratada.	
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"

    ''' <summary>
    ''' Copies the current row into a new info. If there is no current row, that is, if the
    ''' cursor is at BOF or EOF, the info is returned with default values. UsrCad_unph and
    ''' EmpresaCalcReceita_unph are copied only when not null. When they are null, the info
    ''' keeps its own default for them.
    ''' </summary>
    Public Function GetInfoData() As UnidadeProprietarioHistInfo
        ' Unlike AddNew(info), this copies Num_unph as well, so an info taken from a row carries
        ' the key that Delete needs.
        Dim objUnidadeProprietarioHistInfo As UnidadeProprietarioHistInfo = New UnidadeProprietarioHistInfo
        ' The condition is true only when the cursor is at neither BOF nor EOF, that is, on
        ' a current row.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            objUnidadeProprietarioHistInfo.Num_unph = Num_unph
            objUnidadeProprietarioHistInfo.Empresa_unph = Empresa_unph
            objUnidadeProprietarioHistInfo.Prod_unph = Prod_unph
            objUnidadeProprietarioHistInfo.NumPer_unph = NumPer_unph
            objUnidadeProprietarioHistInfo.CodPes_unph = CodPes_unph
            objUnidadeProprietarioHistInfo.PorcImovel_unph = PorcImovel_unph
            If Not Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.UsrCad_unph) Then
                objUnidadeProprietarioHistInfo.UsrCad_unph = UsrCad_unph
            End If
            objUnidadeProprietarioHistInfo.DataCad_unph = DataCad_unph
            objUnidadeProprietarioHistInfo.CobrarCPMF_unph = CobrarCPMF_unph
            objUnidadeProprietarioHistInfo.DataVigencia_unph = DataVigencia_unph
            objUnidadeProprietarioHistInfo.NumHist_unph = NumHist_unph
            objUnidadeProprietarioHistInfo.ParticipaSecuritizacao_unph = ParticipaSecuritizacao_unph
            objUnidadeProprietarioHistInfo.ParticipaCalcReceita_unph = ParticipaCalcReceita_unph
            If Not Me.IsColumnNull(_UnidadeProprietarioHist.ColumnNames.EmpresaCalcReceita_unph) Then
                objUnidadeProprietarioHistInfo.EmpresaCalcReceita_unph = EmpresaCalcReceita_unph
            End If
        End If
        Return objUnidadeProprietarioHistInfo
    End Function

#End Region

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding a stored parameter.
    ''' Names carry the "@" prefix, and GetInsertCommand and AddJoinCondition strip it to get column
    ''' names, so the part after "@" must equal the matching ColumnNames constant.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Num_unph As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-size types; only the VarChar parameter gives a
                ' length.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_unph", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_unph", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_unph", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumPer_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPer_unph", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodPes_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_unph", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcImovel_unph As UAUADODB.Parameter
            Get
                ' This is the only parameter declared with an ADO DataTypeEnum and an explicit
                ' precision of 18 and scale of 6. All the others use SqlDbType with a size.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcImovel_unph", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_unph As UAUADODB.Parameter
            Get
                ' Size 8 is the declared length for this VarChar value.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_unph", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_unph", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CobrarCPMF_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_unph", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVigencia_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVigencia_unph", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumHist_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumHist_unph", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ParticipaSecuritizacao_unph As UAUADODB.Parameter
            Get
                ' Bit, matching the Boolean property. ParticipaCalcReceita_unph is declared the
                ' same way.
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaSecuritizacao_unph", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ParticipaCalcReceita_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaCalcReceita_unph", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaCalcReceita_unph As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaCalcReceita_unph", SqlDbType.SmallInt, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Instance mirror of ColumnNames, with one read-only property per constant. It is marked
    ''' ComClass so the names can be reached as properties of a COM-visible class, and
    ''' ColumnNamesCOM hands out the instance.
    ''' </summary>
    <ComClass()> Public Class UnidadeProprietarioHistColumnNames

        Public ReadOnly Property Num_unph As String
            Get
                Return ColumnNames.Num_unph
            End Get
        End Property
        Public ReadOnly Property Empresa_unph As String
            Get
                Return ColumnNames.Empresa_unph
            End Get
        End Property
        Public ReadOnly Property Prod_unph As String
            Get
                Return ColumnNames.Prod_unph
            End Get
        End Property
        Public ReadOnly Property NumPer_unph As String
            Get
                Return ColumnNames.NumPer_unph
            End Get
        End Property
        Public ReadOnly Property CodPes_unph As String
            Get
                Return ColumnNames.CodPes_unph
            End Get
        End Property
        Public ReadOnly Property PorcImovel_unph As String
            Get
                Return ColumnNames.PorcImovel_unph
            End Get
        End Property
        Public ReadOnly Property UsrCad_unph As String
            Get
                Return ColumnNames.UsrCad_unph
            End Get
        End Property
        Public ReadOnly Property DataCad_unph As String
            Get
                Return ColumnNames.DataCad_unph
            End Get
        End Property
        Public ReadOnly Property CobrarCPMF_unph As String
            Get
                Return ColumnNames.CobrarCPMF_unph
            End Get
        End Property
        Public ReadOnly Property DataVigencia_unph As String
            Get
                Return ColumnNames.DataVigencia_unph
            End Get
        End Property
        Public ReadOnly Property NumHist_unph As String
            Get
                Return ColumnNames.NumHist_unph
            End Get
        End Property
        Public ReadOnly Property ParticipaSecuritizacao_unph As String
            Get
                Return ColumnNames.ParticipaSecuritizacao_unph
            End Get
        End Property
        Public ReadOnly Property ParticipaCalcReceita_unph As String
            Get
                Return ColumnNames.ParticipaCalcReceita_unph
            End Get
        End Property
        Public ReadOnly Property EmpresaCalcReceita_unph As String
            Get
                Return ColumnNames.EmpresaCalcReceita_unph
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column names as constants. They are the keys for GetField, IsColumnNull, SetColumnNull and
    ''' the where, aggregate and join conditions, and each value equals its member name.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_unph As String = "Num_unph"
        Public Const Empresa_unph As String = "Empresa_unph"
        Public Const Prod_unph As String = "Prod_unph"
        Public Const NumPer_unph As String = "NumPer_unph"
        Public Const CodPes_unph As String = "CodPes_unph"
        Public Const PorcImovel_unph As String = "PorcImovel_unph"
        Public Const UsrCad_unph As String = "UsrCad_unph"
        Public Const DataCad_unph As String = "DataCad_unph"
        Public Const CobrarCPMF_unph As String = "CobrarCPMF_unph"
        Public Const DataVigencia_unph As String = "DataVigencia_unph"
        Public Const NumHist_unph As String = "NumHist_unph"
        Public Const ParticipaSecuritizacao_unph As String = "ParticipaSecuritizacao_unph"
        Public Const ParticipaCalcReceita_unph As String = "ParticipaCalcReceita_unph"
        Public Const EmpresaCalcReceita_unph As String = "EmpresaCalcReceita_unph"

    End Class

    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_unph As UAUADODB.Field
        Public Property Empresa_unph As UAUADODB.Field
        Public Property Prod_unph As UAUADODB.Field
        Public Property NumPer_unph As UAUADODB.Field
        Public Property CodPes_unph As UAUADODB.Field
        Public Property PorcImovel_unph As UAUADODB.Field
        Public Property UsrCad_unph As UAUADODB.Field
        Public Property DataCad_unph As UAUADODB.Field
        Public Property CobrarCPMF_unph As UAUADODB.Field
        Public Property DataVigencia_unph As UAUADODB.Field
        Public Property NumHist_unph As UAUADODB.Field
        Public Property ParticipaSecuritizacao_unph As UAUADODB.Field
        Public Property ParticipaCalcReceita_unph As UAUADODB.Field
        Public Property EmpresaCalcReceita_unph As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Created with the entity and used only by the column properties, so each entity has its own
    ''' set of slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "WhereClause"

    ''' <summary>
    ''' Registers filter conditions for this entity's query. The TearOff properties create and
    ''' register a new Equal condition on every read, while the plain column properties cache the
    ''' first one. Mixing the two can therefore put two conditions on the same column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause


        ''' <summary>
        ''' Cache for the column properties below. Nothing means no condition has been registered
        ''' through that property since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Num_unph_W As WhereParameter = Nothing
        Private _Empresa_unph_W As WhereParameter = Nothing
        Private _Prod_unph_W As WhereParameter = Nothing
        Private _NumPer_unph_W As WhereParameter = Nothing
        Private _CodPes_unph_W As WhereParameter = Nothing
        Private _PorcImovel_unph_W As WhereParameter = Nothing
        Private _UsrCad_unph_W As WhereParameter = Nothing
        Private _DataCad_unph_W As WhereParameter = Nothing
        Private _CobrarCPMF_unph_W As WhereParameter = Nothing
        Private _DataVigencia_unph_W As WhereParameter = Nothing
        Private _NumHist_unph_W As WhereParameter = Nothing
        Private _ParticipaSecuritizacao_unph_W As WhereParameter = Nothing
        Private _ParticipaCalcReceita_unph_W As WhereParameter = Nothing
        Private _EmpresaCalcReceita_unph_W As WhereParameter = Nothing


        ''' <summary>
        ''' The entity is kept so the tear-off can reach its Query and QuerySource; the Where
        ''' property creates this object with Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Creates one tear-off per WhereClause on the first read. The tear-off itself caches
        ''' nothing.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read of a property here builds a fresh WhereParameter with the Equal operand and
        ''' registers it. It is the layer without caching that the cached properties of WhereClause
        ''' call.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_unph() As WhereParameter
                Get
                    ' Pairs the column name with the typed parameter from Parameters, so the
                    ' condition gets the same type the column uses in writes.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_unph, Parameters.Num_unph, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, which ties it to
                    ' this table in the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Empresa_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_unph, Parameters.Empresa_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Prod_unph, Parameters.Prod_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumPer_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumPer_unph, Parameters.NumPer_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodPes_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPes_unph, Parameters.CodPes_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcImovel_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.PorcImovel_unph, Parameters.PorcImovel_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_unph, Parameters.UsrCad_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_unph, Parameters.DataCad_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CobrarCPMF_unph, Parameters.CobrarCPMF_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataVigencia_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataVigencia_unph, Parameters.DataVigencia_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumHist_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumHist_unph, Parameters.NumHist_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ParticipaSecuritizacao_unph, Parameters.ParticipaSecuritizacao_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ParticipaCalcReceita_unph, Parameters.ParticipaCalcReceita_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_unph() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpresaCalcReceita_unph, Parameters.EmpresaCalcReceita_unph, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            ''' <summary>
            ''' Back-reference through which each property reaches the entity and its Query.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Registers the condition on the first read only. Later reads return the cached object,
        ''' and they do so until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_unph() As WhereParameter
            Get
                If _Num_unph_W Is Nothing Then
                    _Num_unph_W = TearOff.Num_unph
                End If
                Return _Num_unph_W
            End Get
        End Property

        Public ReadOnly Property Empresa_unph() As WhereParameter
            Get
                If _Empresa_unph_W Is Nothing Then
                    _Empresa_unph_W = TearOff.Empresa_unph
                End If
                Return _Empresa_unph_W
            End Get
        End Property

        Public ReadOnly Property Prod_unph() As WhereParameter
            Get
                If _Prod_unph_W Is Nothing Then
                    _Prod_unph_W = TearOff.Prod_unph
                End If
                Return _Prod_unph_W
            End Get
        End Property

        Public ReadOnly Property NumPer_unph() As WhereParameter
            Get
                If _NumPer_unph_W Is Nothing Then
                    _NumPer_unph_W = TearOff.NumPer_unph
                End If
                Return _NumPer_unph_W
            End Get
        End Property

        Public ReadOnly Property CodPes_unph() As WhereParameter
            Get
                If _CodPes_unph_W Is Nothing Then
                    _CodPes_unph_W = TearOff.CodPes_unph
                End If
                Return _CodPes_unph_W
            End Get
        End Property

        Public ReadOnly Property PorcImovel_unph() As WhereParameter
            Get
                If _PorcImovel_unph_W Is Nothing Then
                    _PorcImovel_unph_W = TearOff.PorcImovel_unph
                End If
                Return _PorcImovel_unph_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_unph() As WhereParameter
            Get
                If _UsrCad_unph_W Is Nothing Then
                    _UsrCad_unph_W = TearOff.UsrCad_unph
                End If
                Return _UsrCad_unph_W
            End Get
        End Property

        Public ReadOnly Property DataCad_unph() As WhereParameter
            Get
                If _DataCad_unph_W Is Nothing Then
                    _DataCad_unph_W = TearOff.DataCad_unph
                End If
                Return _DataCad_unph_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_unph() As WhereParameter
            Get
                If _CobrarCPMF_unph_W Is Nothing Then
                    _CobrarCPMF_unph_W = TearOff.CobrarCPMF_unph
                End If
                Return _CobrarCPMF_unph_W
            End Get
        End Property

        Public ReadOnly Property DataVigencia_unph() As WhereParameter
            Get
                If _DataVigencia_unph_W Is Nothing Then
                    _DataVigencia_unph_W = TearOff.DataVigencia_unph
                End If
                Return _DataVigencia_unph_W
            End Get
        End Property

        Public ReadOnly Property NumHist_unph() As WhereParameter
            Get
                If _NumHist_unph_W Is Nothing Then
                    _NumHist_unph_W = TearOff.NumHist_unph
                End If
                Return _NumHist_unph_W
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_unph() As WhereParameter
            Get
                If _ParticipaSecuritizacao_unph_W Is Nothing Then
                    _ParticipaSecuritizacao_unph_W = TearOff.ParticipaSecuritizacao_unph
                End If
                Return _ParticipaSecuritizacao_unph_W
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_unph() As WhereParameter
            Get
                If _ParticipaCalcReceita_unph_W Is Nothing Then
                    _ParticipaCalcReceita_unph_W = TearOff.ParticipaCalcReceita_unph
                End If
                Return _ParticipaCalcReceita_unph_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as the other column properties; the first read goes through
        ''' TearOff.EmpresaCalcReceita_unph.
        ''' </summary>
        Public ReadOnly Property EmpresaCalcReceita_unph() As WhereParameter
            Get
                If _EmpresaCalcReceita_unph_W Is Nothing Then
                    _EmpresaCalcReceita_unph_W = TearOff.EmpresaCalcReceita_unph
                End If
                Return _EmpresaCalcReceita_unph_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both layers: the cached parameters here and the where parameters stored in the
        ''' entity's Query. Clearing only the cache would leave the old conditions in the query, and
        ''' a later read would add a second condition beside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_unph_W = Nothing
            _Empresa_unph_W = Nothing
            _Prod_unph_W = Nothing
            _NumPer_unph_W = Nothing
            _CodPes_unph_W = Nothing
            _PorcImovel_unph_W = Nothing
            _UsrCad_unph_W = Nothing
            _DataCad_unph_W = Nothing
            _CobrarCPMF_unph_W = Nothing
            _DataVigencia_unph_W = Nothing
            _NumHist_unph_W = Nothing
            _ParticipaSecuritizacao_unph_W = Nothing
            _ParticipaCalcReceita_unph_W = Nothing
            _EmpresaCalcReceita_unph_W = Nothing
            ' Flushing comes after the fields are cleared; both steps are needed for the next read
            ' to start from an empty filter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set only by the constructor; the tear-off reads it through _clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by TearOff and kept for the life of this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Registers aggregate columns on this entity's query. It has the same two layers as
    ''' WhereClause: tear-off properties register on every read, and column properties register once
    ''' and cache.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause


        ''' <summary>
        ''' Kept so the tear-off can reach the entity's Query; the Aggregate property creates this
        ''' object with Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read and reused after that.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cache for the column properties. Nothing means nothing has been registered through that
        ''' property since construction or the last AggregateClauseReset.
        ''' </summary>
        Private _Num_unph_W As AggregateParameter = Nothing
        Private _Empresa_unph_W As AggregateParameter = Nothing
        Private _Prod_unph_W As AggregateParameter = Nothing
        Private _NumPer_unph_W As AggregateParameter = Nothing
        Private _CodPes_unph_W As AggregateParameter = Nothing
        Private _PorcImovel_unph_W As AggregateParameter = Nothing
        Private _UsrCad_unph_W As AggregateParameter = Nothing
        Private _DataCad_unph_W As AggregateParameter = Nothing
        Private _CobrarCPMF_unph_W As AggregateParameter = Nothing
        Private _DataVigencia_unph_W As AggregateParameter = Nothing
        Private _NumHist_unph_W As AggregateParameter = Nothing
        Private _ParticipaSecuritizacao_unph_W As AggregateParameter = Nothing
        Private _ParticipaCalcReceita_unph_W As AggregateParameter = Nothing
        Private _EmpresaCalcReceita_unph_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Each read adds a new AggregateParameter to the query, so reading the same property twice
        ''' here registers two aggregates for that column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_unph, Parameters.Num_unph)
                    ' Unlike the where tear-off, this registration passes no table name, only the
                    ' parameter.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Empresa_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_unph, Parameters.Empresa_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Prod_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Prod_unph, Parameters.Prod_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumPer_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumPer_unph, Parameters.NumPer_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodPes_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_unph, Parameters.CodPes_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property PorcImovel_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.PorcImovel_unph, Parameters.PorcImovel_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_unph, Parameters.UsrCad_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_unph, Parameters.DataCad_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CobrarCPMF_unph, Parameters.CobrarCPMF_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataVigencia_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataVigencia_unph, Parameters.DataVigencia_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumHist_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_unph, Parameters.NumHist_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaSecuritizacao_unph, Parameters.ParticipaSecuritizacao_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ParticipaCalcReceita_unph, Parameters.ParticipaCalcReceita_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_unph() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaCalcReceita_unph, Parameters.EmpresaCalcReceita_unph)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Back-reference through which each property reaches the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Registers the aggregate on the first read only and returns the cached object until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_unph() As AggregateParameter
            Get
                If _Num_unph_W Is Nothing Then
                    _Num_unph_W = TearOff.Num_unph
                End If
                Return _Num_unph_W
            End Get
        End Property

        Public ReadOnly Property Empresa_unph() As AggregateParameter
            Get
                If _Empresa_unph_W Is Nothing Then
                    _Empresa_unph_W = TearOff.Empresa_unph
                End If
                Return _Empresa_unph_W
            End Get
        End Property

        Public ReadOnly Property Prod_unph() As AggregateParameter
            Get
                If _Prod_unph_W Is Nothing Then
                    _Prod_unph_W = TearOff.Prod_unph
                End If
                Return _Prod_unph_W
            End Get
        End Property

        Public ReadOnly Property NumPer_unph() As AggregateParameter
            Get
                If _NumPer_unph_W Is Nothing Then
                    _NumPer_unph_W = TearOff.NumPer_unph
                End If
                Return _NumPer_unph_W
            End Get
        End Property

        Public ReadOnly Property CodPes_unph() As AggregateParameter
            Get
                If _CodPes_unph_W Is Nothing Then
                    _CodPes_unph_W = TearOff.CodPes_unph
                End If
                Return _CodPes_unph_W
            End Get
        End Property

        Public ReadOnly Property PorcImovel_unph() As AggregateParameter
            Get
                If _PorcImovel_unph_W Is Nothing Then
                    _PorcImovel_unph_W = TearOff.PorcImovel_unph
                End If
                Return _PorcImovel_unph_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_unph() As AggregateParameter
            Get
                If _UsrCad_unph_W Is Nothing Then
                    _UsrCad_unph_W = TearOff.UsrCad_unph
                End If
                Return _UsrCad_unph_W
            End Get
        End Property

        Public ReadOnly Property DataCad_unph() As AggregateParameter
            Get
                If _DataCad_unph_W Is Nothing Then
                    _DataCad_unph_W = TearOff.DataCad_unph
                End If
                Return _DataCad_unph_W
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_unph() As AggregateParameter
            Get
                If _CobrarCPMF_unph_W Is Nothing Then
                    _CobrarCPMF_unph_W = TearOff.CobrarCPMF_unph
                End If
                Return _CobrarCPMF_unph_W
            End Get
        End Property

        Public ReadOnly Property DataVigencia_unph() As AggregateParameter
            Get
                If _DataVigencia_unph_W Is Nothing Then
                    _DataVigencia_unph_W = TearOff.DataVigencia_unph
                End If
                Return _DataVigencia_unph_W
            End Get
        End Property

        Public ReadOnly Property NumHist_unph() As AggregateParameter
            Get
                If _NumHist_unph_W Is Nothing Then
                    _NumHist_unph_W = TearOff.NumHist_unph
                End If
                Return _NumHist_unph_W
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_unph() As AggregateParameter
            Get
                If _ParticipaSecuritizacao_unph_W Is Nothing Then
                    _ParticipaSecuritizacao_unph_W = TearOff.ParticipaSecuritizacao_unph
                End If
                Return _ParticipaSecuritizacao_unph_W
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_unph() As AggregateParameter
            Get
                If _ParticipaCalcReceita_unph_W Is Nothing Then
                    _ParticipaCalcReceita_unph_W = TearOff.ParticipaCalcReceita_unph
                End If
                Return _ParticipaCalcReceita_unph_W
            End Get
        End Property

        Public ReadOnly Property EmpresaCalcReceita_unph() As AggregateParameter
            Get
                If _EmpresaCalcReceita_unph_W Is Nothing Then
                    _EmpresaCalcReceita_unph_W = TearOff.EmpresaCalcReceita_unph
                End If
                Return _EmpresaCalcReceita_unph_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached parameters and the aggregate parameters held in the entity's Query.
        ''' Both steps are needed for the next read to start from an empty aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_unph_W = Nothing
            _Empresa_unph_W = Nothing
            _Prod_unph_W = Nothing
            _NumPer_unph_W = Nothing
            _CodPes_unph_W = Nothing
            _PorcImovel_unph_W = Nothing
            _UsrCad_unph_W = Nothing
            _DataCad_unph_W = Nothing
            _CobrarCPMF_unph_W = Nothing
            _DataVigencia_unph_W = Nothing
            _NumHist_unph_W = Nothing
            _ParticipaSecuritizacao_unph_W = Nothing
            _ParticipaCalcReceita_unph_W = Nothing
            _EmpresaCalcReceita_unph_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

    ''' <summary>
    ''' Wraps one JoinParameter from the entity's join list and adds conditions to its
    ''' JoinConditions dictionary, keyed by column name. The conditions live in the JoinParameter,
    ''' not in this wrapper, so they stay in place after the wrapper is discarded, while the _J
    ''' cache fields start empty in every new wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        'KEY, TABELA PREFIXADA.[COLUNA]			
        Private _Num_unph_J As JoinCondition = Nothing
        Private _Empresa_unph_J As JoinCondition = Nothing
        Private _Prod_unph_J As JoinCondition = Nothing
        Private _NumPer_unph_J As JoinCondition = Nothing
        Private _CodPes_unph_J As JoinCondition = Nothing
        Private _PorcImovel_unph_J As JoinCondition = Nothing
        Private _UsrCad_unph_J As JoinCondition = Nothing
        Private _DataCad_unph_J As JoinCondition = Nothing
        Private _CobrarCPMF_unph_J As JoinCondition = Nothing
        Private _DataVigencia_unph_J As JoinCondition = Nothing
        Private _NumHist_unph_J As JoinCondition = Nothing
        Private _ParticipaSecuritizacao_unph_J As JoinCondition = Nothing
        Private _ParticipaCalcReceita_unph_J As JoinCondition = Nothing
        Private _EmpresaCalcReceita_unph_J As JoinCondition = Nothing


        ''' <summary>
        ''' JoinsProxy creates a new wrapper around the stored JoinParameter on every lookup, so
        ''' this constructor runs once per indexer read.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper over the same JoinParameter. Its properties search the
        ''' dictionary before creating anything.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result columns held by the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Empties the result-column list that AddResultColumn fills. The join conditions are not
        ''' affected.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those added through the column
        ''' properties, and sets their cached fields back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_unph_J = Nothing
            Me._Empresa_unph_J = Nothing
            Me._Prod_unph_J = Nothing
            Me._NumPer_unph_J = Nothing
            Me._CodPes_unph_J = Nothing
            Me._PorcImovel_unph_J = Nothing
            Me._UsrCad_unph_J = Nothing
            Me._DataCad_unph_J = Nothing
            Me._CobrarCPMF_unph_J = Nothing
            Me._DataVigencia_unph_J = Nothing
            Me._NumHist_unph_J = Nothing
            Me._ParticipaSecuritizacao_unph_J = Nothing
            Me._ParticipaCalcReceita_unph_J = Nothing
            Me._EmpresaCalcReceita_unph_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition


            Dim _ColumnName As String

            If FromJoinClause Is Nothing Then
                ' The plain form is the same key the tear-off properties use, so
                ' AddJoinCondition(Nothing, Parameters.Prod_unph) and Prod_unph lead to one shared
                ' condition.
                _ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                _ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim _Join As JoinCondition

            ' The key lookup keeps one condition per key even when this method is called
            ' repeatedly for the same column.
            If Me._joinparameter.JoinConditions.ContainsKey(_ColumnName) Then
                _Join = Me._joinparameter.JoinConditions.Item(_ColumnName)
            Else
                ' New conditions are created with the given operand.
                _Join = New JoinCondition(_ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' This condition is built with Nothing as its last argument, while the tear-off
                ' passes "UnidadeProprietarioHist". Whichever path creates a key first decides
                ' which of the two the stored condition carries.
                Me._joinparameter.AddJoinCondition(_Join)
            End If
            Return _Join
        End Function

        ''' <summary>
        ''' Caches the condition from the tear-off. Because the tear-off returns the stored entry
        ''' for a known key, this cache and the dictionary refer to the same condition.
        ''' </summary>
        Public ReadOnly Property Num_unph() As JoinCondition
            Get
                If _Num_unph_J Is Nothing Then
                    _Num_unph_J = TearOff.Num_unph
                End If
                Return _Num_unph_J
            End Get
        End Property

        Public ReadOnly Property Empresa_unph() As JoinCondition
            Get
                If _Empresa_unph_J Is Nothing Then
                    _Empresa_unph_J = TearOff.Empresa_unph
                End If
                Return _Empresa_unph_J
            End Get
        End Property

        Public ReadOnly Property Prod_unph() As JoinCondition
            Get
                If _Prod_unph_J Is Nothing Then
                    _Prod_unph_J = TearOff.Prod_unph
                End If
                Return _Prod_unph_J
            End Get
        End Property

        Public ReadOnly Property NumPer_unph() As JoinCondition
            Get
                If _NumPer_unph_J Is Nothing Then
                    _NumPer_unph_J = TearOff.NumPer_unph
                End If
                Return _NumPer_unph_J
            End Get
        End Property

        Public ReadOnly Property CodPes_unph() As JoinCondition
            Get
                If _CodPes_unph_J Is Nothing Then
                    _CodPes_unph_J = TearOff.CodPes_unph
                End If
                Return _CodPes_unph_J
            End Get
        End Property

        Public ReadOnly Property PorcImovel_unph() As JoinCondition
            Get
                If _PorcImovel_unph_J Is Nothing Then
                    _PorcImovel_unph_J = TearOff.PorcImovel_unph
                End If
                Return _PorcImovel_unph_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_unph() As JoinCondition
            Get
                If _UsrCad_unph_J Is Nothing Then
                    _UsrCad_unph_J = TearOff.UsrCad_unph
                End If
                Return _UsrCad_unph_J
            End Get
        End Property

        Public ReadOnly Property DataCad_unph() As JoinCondition
            Get
                If _DataCad_unph_J Is Nothing Then
                    _DataCad_unph_J = TearOff.DataCad_unph
                End If
                Return _DataCad_unph_J
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_unph() As JoinCondition
            Get
                If _CobrarCPMF_unph_J Is Nothing Then
                    _CobrarCPMF_unph_J = TearOff.CobrarCPMF_unph
                End If
                Return _CobrarCPMF_unph_J
            End Get
        End Property

        Public ReadOnly Property DataVigencia_unph() As JoinCondition
            Get
                If _DataVigencia_unph_J Is Nothing Then
                    _DataVigencia_unph_J = TearOff.DataVigencia_unph
                End If
                Return _DataVigencia_unph_J
            End Get
        End Property

        Public ReadOnly Property NumHist_unph() As JoinCondition
            Get
                If _NumHist_unph_J Is Nothing Then
                    _NumHist_unph_J = TearOff.NumHist_unph
                End If
                Return _NumHist_unph_J
            End Get
        End Property

        Public ReadOnly Property ParticipaSecuritizacao_unph() As JoinCondition
            Get
                If _ParticipaSecuritizacao_unph_J Is Nothing Then
                    _ParticipaSecuritizacao_unph_J = TearOff.ParticipaSecuritizacao_unph
                End If
                Return _ParticipaSecuritizacao_unph_J
            End Get
        End Property

        Public ReadOnly Property ParticipaCalcReceita_unph() As JoinCondition
            Get
                If _ParticipaCalcReceita_unph_J Is Nothing Then
                    _ParticipaCalcReceita_unph_J = TearOff.ParticipaCalcReceita_unph
                End If
                Return _ParticipaCalcReceita_unph_J
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the other join properties; the first read goes through
        ''' TearOff.EmpresaCalcReceita_unph.
        ''' </summary>
        Public ReadOnly Property EmpresaCalcReceita_unph() As JoinCondition
            Get
                If _EmpresaCalcReceita_unph_J Is Nothing Then
                    _EmpresaCalcReceita_unph_J = TearOff.EmpresaCalcReceita_unph
                End If
                Return _EmpresaCalcReceita_unph_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up or creates conditions directly on the JoinParameter by plain column name.
        ''' Repeat reads return the stored condition, so unlike the where and aggregate tear-offs,
        ''' it never adds a duplicate for a column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The key is the bare column name, the same key AddJoinCondition builds when
                    ' FromJoinClause is Nothing.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.Num_unph)
                    Else
                        ' New conditions use the Equal operand, take their typed parameter from
                        ' Parameters, and name this table as their last argument.
                        condicao = New JoinCondition(ColumnNames.Num_unph, Parameters.Num_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Empresa_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.Empresa_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.Empresa_unph, Parameters.Empresa_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Prod_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.Prod_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.Prod_unph, Parameters.Prod_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumPer_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPer_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.NumPer_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumPer_unph, Parameters.NumPer_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodPes_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.CodPes_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.CodPes_unph, Parameters.CodPes_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property PorcImovel_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcImovel_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.PorcImovel_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.PorcImovel_unph, Parameters.PorcImovel_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCad_unph, Parameters.UsrCad_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.DataCad_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataCad_unph, Parameters.DataCad_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CobrarCPMF_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CobrarCPMF_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.CobrarCPMF_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.CobrarCPMF_unph, Parameters.CobrarCPMF_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataVigencia_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataVigencia_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.DataVigencia_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataVigencia_unph, Parameters.DataVigencia_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumHist_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHist_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.NumHist_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumHist_unph, Parameters.NumHist_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ParticipaSecuritizacao_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParticipaSecuritizacao_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.ParticipaSecuritizacao_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.ParticipaSecuritizacao_unph, Parameters.ParticipaSecuritizacao_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ParticipaCalcReceita_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ParticipaCalcReceita_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.ParticipaCalcReceita_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.ParticipaCalcReceita_unph, Parameters.ParticipaCalcReceita_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmpresaCalcReceita_unph() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaCalcReceita_unph) Then
                        condicao = Me._clause.JoinConditions.Item(ColumnNames.EmpresaCalcReceita_unph)
                    Else
                        condicao = New JoinCondition(ColumnNames.EmpresaCalcReceita_unph, Parameters.EmpresaCalcReceita_unph, "", WhereParameter.Operand.Equal, False, Nothing, "UnidadeProprietarioHist")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose dictionary every property here reads and fills.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Set only in the constructor; every method of the clause works through it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Join list kept by the entity, with a typed indexer that returns JoinClause wrappers.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer. Each read for a known alias wraps the stored JoinParameter in
        ''' a new JoinClause, and an unknown alias returns Nothing, so the result has to be checked
        ''' before use. Conditions added through one wrapper are visible through the next, since
        ''' both share the JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Return If(Me.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property
    End Class
End Class
