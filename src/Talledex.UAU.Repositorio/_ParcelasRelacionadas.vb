' Maps the ParcelasRelacionadas table onto an ADO-backed entity whose typed properties, and their
' string s_ twins where empty text means database null, read and write the current row.
' ColumnNames, Parameters and MyFields supply the names, ADO parameter definitions and field slots
' the other members use. The Where, Aggregate and Joins builders are created lazily once per
' entity and register conditions on the base Query until their reset methods run. The command
' builders rely on the order in which CreateParameters appends parameters. The methods taking a
' ParcelasRelacionadasInfo check its strings before inserting, altering, deleting or copying into
' the current row.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' Only the table-specific parts live here: loading, the Query object, field access, null handling
''' and the base Insert, Alter and Delete routines all come from SqlClientEntity. The overridden
''' command and key methods below are what the base class calls back for this table.
''' </summary>
Public MustInherit Class _ParcelasRelacionadas
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity. Each typed property hands its slot from here to
    ''' MyBase.GetField together with the column name, so the slot and the name must always refer to
    ''' the same column.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' The table name is stored once in QuerySource rather than repeated. LoadAll,
    ''' LoadByPrimaryKey, the insert and delete commands and every where registration read it at
    ''' call time.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ParcelasRelacionadas"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation. The overload taking a
    ''' ParcelasRelacionadasInfo decides whether to call this or to reuse a row it finds.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table, and the Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' No placeholders appear in the statement, so no parameter dictionary is built and Nothing
        ' is passed instead.
        Dim parameters As ListDictionary = Nothing

        ' The table name is concatenated without brackets here, and adCmdText runs the string
        ' exactly as composed.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' 	Loads a single record from the ParcelasRelacionadas table
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ID_prp As Int64) As Boolean

        ' Loads by the single key column. The dictionary pairs the ADO parameter from
        ' Parameters.ID_prp, named @ID_prp, with the requested value, and the same dictionary goes
        ' both to the declaration builder and to LoadFromSql.
        Dim parameters As ListDictionary = New ListDictionary()
        ' whereSQL is still empty when the SELECT prefix is built, so that prefix ends at the
        ' WHERE keyword and the key predicate is attached separately when the statement is run.
        Dim whereSQL As String = ""
        parameters.Add(_ParcelasRelacionadas.Parameters.ID_prp, ID_prp)

        ' The text CriaDeclaracaoParametros returns for these parameters is placed ahead of the
        ' SELECT, so the final statement starts with it.
        Dim strParam As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' With QuerySource unchanged this appends SELECT * FROM [ParcelasRelacionadas] WHERE with
        ' nothing after it yet. Unlike in LoadAll, the table name is bracketed here.
        strParam += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSQL

        ' The predicate comes from the base GetWherePrimaryKey and is joined to the prefix in the
        ' return statement. Without that concatenation the command would end with a bare WHERE.
        whereSQL = GetWherePrimaryKey()

        ' Runs declaration text + SELECT prefix + key predicate as adCmdText and returns whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql(strParam & whereSQL, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#Region "Column Names"

    ''' <summary>
    ''' Created on the first call of ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _columnNames As ParcelasRelacionadasColumnNames

    ''' <summary>
    ''' Gives COM callers an instance whose properties return the ColumnNames constants. ColumnNames
    ''' itself is marked ComVisible(False) and holds only Const members.
    ''' </summary>
    Public Function ColumnNamesCOM() As ParcelasRelacionadasColumnNames

        If _columnNames Is Nothing Then
            _columnNames = New ParcelasRelacionadasColumnNames()
        End If

        Return _columnNames

    End Function

    ''' <summary>
    ''' Marked ComClass so the wrapper is exposed to COM. Each property forwards to the Const of the
    ''' same name, so these strings can never differ from those used for field access and
    ''' parameters.
    ''' </summary>
    <ComClass()> _
    Public Class ParcelasRelacionadasColumnNames

        ''' <summary>
        ''' All thirteen properties follow this form: a read-only forward to the matching
        ''' ColumnNames constant, with no state of their own.
        ''' </summary>
        Public ReadOnly Property ID_prp() As String
            Get
                Return ColumnNames.ID_prp
            End Get
        End Property

        Public ReadOnly Property IDrap_prp() As String
            Get
                Return ColumnNames.IDrap_prp
            End Get
        End Property

        Public ReadOnly Property Banco_prp() As String
            Get
                Return ColumnNames.Banco_prp
            End Get
        End Property

        Public ReadOnly Property SeuNumero_prp() As String
            Get
                Return ColumnNames.SeuNumero_prp
            End Get
        End Property

        Public ReadOnly Property Empresa_prp() As String
            Get
                Return ColumnNames.Empresa_prp
            End Get
        End Property

        Public ReadOnly Property Obra_prp() As String
            Get
                Return ColumnNames.Obra_prp
            End Get
        End Property

        Public ReadOnly Property NumVendProp_prp() As String
            Get
                Return ColumnNames.NumVendProp_prp
            End Get
        End Property

        Public ReadOnly Property NumParc_prp() As String
            Get
                Return ColumnNames.NumParc_prp
            End Get
        End Property

        Public ReadOnly Property NumParcGer_prp() As String
            Get
                Return ColumnNames.NumParcGer_prp
            End Get
        End Property

        Public ReadOnly Property TipoParc_prp() As String
            Get
                Return ColumnNames.TipoParc_prp
            End Get
        End Property

        Public ReadOnly Property TipoContrato_prp() As String
            Get
                Return ColumnNames.TipoContrato_prp
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_prp() As String
            Get
                Return ColumnNames.TipoOperacao_prp
            End Get
        End Property

        Public ReadOnly Property Observacao_prp() As String
            Get
                Return ColumnNames.Observacao_prp
            End Get
        End Property

    End Class

#End Region

#Region "Properites"

    ''' <summary>
    ''' Typed accessor over the current row's ID_prp. The getter and setter pass the MyFields slot
    ''' and the column name to GetField and read or write the result as Int64, matching the BigInt
    ''' parameter. The insert command never sends this column and reads it back through an output
    ''' parameter instead.
    ''' </summary>
    Public Overridable Property ID_prp As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.ID_prp, ColumnNames.ID_prp))
        End Get
        Set(value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.ID_prp, ColumnNames.ID_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 like ID_prp, matching the BigInt definition in Parameters.IDrap_prp. Unlike ID_prp, it
    ''' is sent in the INSERT column list.
    ''' </summary>
    Public Overridable Property IDrap_prp As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.IDrap_prp, ColumnNames.IDrap_prp))
        End Get
        Set(value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.IDrap_prp, ColumnNames.IDrap_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 pairs with SmallInt in Parameters.Banco_prp, so only values from -32768 to 32767 fit
    ''' the typed property.
    ''' </summary>
    Public Overridable Property Banco_prp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_prp, ColumnNames.Banco_prp))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Banco_prp, ColumnNames.Banco_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 with a BigInt parameter, read and written through GetLong and SetLong exactly as the
    ''' key is.
    ''' </summary>
    Public Overridable Property SeuNumero_prp As Int64
        Get
            Return MyBase.GetLong(MyBase.GetField(fields.SeuNumero_prp, ColumnNames.SeuNumero_prp))
        End Get
        Set(value As Int64)
            MyBase.SetLong(MyBase.GetField(fields.SeuNumero_prp, ColumnNames.SeuNumero_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Another Int16/SmallInt column; it goes through GetShort and SetShort like Banco_prp.
    ''' </summary>
    Public Overridable Property Empresa_prp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_prp, ColumnNames.Empresa_prp))
        End Get
        Set(value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_prp, ColumnNames.Empresa_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is declared VarChar with size 5. ValidaDadosNotNull rejects an
    ''' info object whose Obra_prp is Nothing before the value is copied here.
    ''' </summary>
    Public Overridable Property Obra_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_prp, ColumnNames.Obra_prp))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_prp, ColumnNames.Obra_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column matching the Int parameter, read with GetInteger and written with SetInteger.
    ''' </summary>
    Public Overridable Property NumVendProp_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVendProp_prp, ColumnNames.NumVendProp_prp))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumVendProp_prp, ColumnNames.NumVendProp_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32/Int column handled the same way as NumVendProp_prp.
    ''' </summary>
    Public Overridable Property NumParc_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParc_prp, ColumnNames.NumParc_prp))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParc_prp, ColumnNames.NumParc_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32/Int column; AddNew and GetInfoData copy it alongside NumParc_prp.
    ''' </summary>
    Public Overridable Property NumParcGer_prp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumParcGer_prp, ColumnNames.NumParcGer_prp))
        End Get
        Set(value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumParcGer_prp, ColumnNames.NumParcGer_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar(3) in Parameters. It is one of the four columns that
    ''' ValidaDadosNotNull requires to be non-Nothing in an info object.
    ''' </summary>
    Public Overridable Property TipoParc_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoParc_prp, ColumnNames.TipoParc_prp))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoParc_prp, ColumnNames.TipoParc_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte here and TinyInt in Parameters.TipoContrato_prp, so the typed setter accepts only 0
    ''' through 255.
    ''' </summary>
    Public Overridable Property TipoContrato_prp As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoContrato_prp, ColumnNames.TipoContrato_prp))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoContrato_prp, ColumnNames.TipoContrato_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar(50), also required to be non-Nothing by ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property TipoOperacao_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_prp, ColumnNames.TipoOperacao_prp))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoOperacao_prp, ColumnNames.TipoOperacao_prp), value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is Text with size 2147483647, the largest Integer value. Like
    ''' the other three string columns, it must not be Nothing in an info object.
    ''' </summary>
    Public Overridable Property Observacao_prp As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_prp, ColumnNames.Observacao_prp))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_prp, ColumnNames.Observacao_prp), value)
        End Set
    End Property

#End Region

#Region "String Properites"

    ''' <summary>
    ''' String view of ID_prp: a database null reads as String.Empty, and assigning empty text
    ''' stores null instead of a number. For example, setting "42" passes through SetLongAsString
    ''' and then the typed ID_prp setter. Setting "" calls SetColumnNull, after which this getter
    ''' returns "" again.
    ''' </summary>
    Public Overridable Property s_ID_prp As String
        Get
            ' Null is tested by column name first, so GetLongAsString is reached only for a column
            ' that holds a value.
            If MyBase.IsColumnNull(ColumnNames.ID_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.ID_prp, ColumnNames.ID_prp))
            End If
        End Get
        Set(value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning Nothing also
            ' nulls the column.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ID_prp)
            Else
                ' The converted value is assigned through Me.ID_prp rather than set directly. The
                ' string path and the typed path therefore write the field the same way, including
                ' through any override of the Overridable typed property.
                Me.ID_prp = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_ID_prp over IDrap_prp, with GetLongAsString and SetLongAsString doing the
    ''' conversions.
    ''' </summary>
    Public Overridable Property s_IDrap_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IDrap_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.IDrap_prp, ColumnNames.IDrap_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.IDrap_prp)
            Else
                Me.IDrap_prp = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short conversions here: SetShortAsString turns the text into the Int16 that the typed
    ''' Banco_prp setter needs.
    ''' </summary>
    Public Overridable Property s_Banco_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Banco_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_prp, ColumnNames.Banco_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Banco_prp)
            Else
                Me.Banco_prp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Long conversions as in s_ID_prp. An empty string sets SeuNumero_prp to null, not to 0.
    ''' </summary>
    Public Overridable Property s_SeuNumero_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.SeuNumero_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.SeuNumero_prp, ColumnNames.SeuNumero_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.SeuNumero_prp)
            Else
                Me.SeuNumero_prp = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short conversions as in s_Banco_prp, over Empresa_prp.
    ''' </summary>
    Public Overridable Property s_Empresa_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_prp, ColumnNames.Empresa_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_prp)
            Else
                Me.Empresa_prp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a string column, "" and null cannot be told apart through this property: assigning ""
    ''' nulls Obra_prp, and a null Obra_prp reads back as "".
    ''' </summary>
    Public Overridable Property s_Obra_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_prp, ColumnNames.Obra_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_prp)
            Else
                Me.Obra_prp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer conversions for the Int column NumVendProp_prp, with empty text meaning null.
    ''' </summary>
    Public Overridable Property s_NumVendProp_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumVendProp_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVendProp_prp, ColumnNames.NumVendProp_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumVendProp_prp)
            Else
                Me.NumVendProp_prp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer conversions as in s_NumVendProp_prp, over NumParc_prp.
    ''' </summary>
    Public Overridable Property s_NumParc_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParc_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParc_prp, ColumnNames.NumParc_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParc_prp)
            Else
                Me.NumParc_prp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer conversions as in s_NumVendProp_prp, over NumParcGer_prp.
    ''' </summary>
    Public Overridable Property s_NumParcGer_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumParcGer_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumParcGer_prp, ColumnNames.NumParcGer_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumParcGer_prp)
            Else
                Me.NumParcGer_prp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_Obra_prp, empty text and null are the same thing through this property for
    ''' TipoParc_prp.
    ''' </summary>
    Public Overridable Property s_TipoParc_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoParc_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoParc_prp, ColumnNames.TipoParc_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoParc_prp)
            Else
                Me.TipoParc_prp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte conversions: the text goes through SetByteAsString before reaching the Byte-typed
    ''' TipoContrato_prp setter.
    ''' </summary>
    Public Overridable Property s_TipoContrato_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoContrato_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoContrato_prp, ColumnNames.TipoContrato_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoContrato_prp)
            Else
                Me.TipoContrato_prp = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String conversions with the same empty-means-null rule as s_Obra_prp.
    ''' </summary>
    Public Overridable Property s_TipoOperacao_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoOperacao_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_prp, ColumnNames.TipoOperacao_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoOperacao_prp)
            Else
                Me.TipoOperacao_prp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String conversions for the Text column Observacao_prp. As with the other string columns, ""
    ''' is stored as null.
    ''' </summary>
    Public Overridable Property s_Observacao_prp As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Observacao_prp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_prp, ColumnNames.Observacao_prp))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Observacao_prp)
            Else
                Me.Observacao_prp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' For Where clauses placement
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The WhereClause is built on first read and kept. All where parameters obtained
            ' through it during the entity's life therefore share one set of cached slots.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Where is first read, and only that getter assigns it.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Used to represent the WHERE clause for this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Holds the entity whose Query receives the registrations and whose QuerySource names the
        ''' table they belong to.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOff per clause, created on demand; the cached properties below go through it.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The tear-off does no caching. Every property read builds a new WhereParameter with the
        ''' Equal operand and registers it, so reading ID_prp twice adds two conditions on that
        ''' column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_prp() As WhereParameter
                Get
                    ' The WhereParameter carries the column name, the parameter definition for its
                    ' type, and Operand.Equal as its starting operand.
                    Dim where__ID_prp As WhereParameter = New WhereParameter(ColumnNames.ID_prp, Parameters.ID_prp, WhereParameter.Operand.Equal)
                    ' Registration happens in the getter itself, so merely reading the property
                    ' adds the condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__ID_prp)
                    Return where__ID_prp
                End Get
            End Property

            Public ReadOnly Property IDrap_prp() As WhereParameter
                Get
                    ' Same shape for each column: only the column name and the Parameters
                    ' definition change, here a BigInt for IDrap_prp.
                    Dim where__IDrap_prp As WhereParameter = New WhereParameter(ColumnNames.IDrap_prp, Parameters.IDrap_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__IDrap_prp)
                    Return where__IDrap_prp
                End Get
            End Property

            Public ReadOnly Property Banco_prp() As WhereParameter
                Get
                    Dim where__Banco_prp As WhereParameter = New WhereParameter(ColumnNames.Banco_prp, Parameters.Banco_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__Banco_prp)
                    Return where__Banco_prp
                End Get
            End Property

            Public ReadOnly Property SeuNumero_prp() As WhereParameter
                Get
                    Dim where__SeuNumero_prp As WhereParameter = New WhereParameter(ColumnNames.SeuNumero_prp, Parameters.SeuNumero_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__SeuNumero_prp)
                    Return where__SeuNumero_prp
                End Get
            End Property

            Public ReadOnly Property Empresa_prp() As WhereParameter
                Get
                    Dim where__Empresa_prp As WhereParameter = New WhereParameter(ColumnNames.Empresa_prp, Parameters.Empresa_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__Empresa_prp)
                    Return where__Empresa_prp
                End Get
            End Property

            Public ReadOnly Property Obra_prp() As WhereParameter
                Get
                    ' For the string column Obra_prp, the condition carries the VarChar(5)
                    ' definition from Parameters.
                    Dim where__Obra_prp As WhereParameter = New WhereParameter(ColumnNames.Obra_prp, Parameters.Obra_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__Obra_prp)
                    Return where__Obra_prp
                End Get
            End Property

            Public ReadOnly Property NumVendProp_prp() As WhereParameter
                Get
                    Dim where__NumVendProp_prp As WhereParameter = New WhereParameter(ColumnNames.NumVendProp_prp, Parameters.NumVendProp_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__NumVendProp_prp)
                    Return where__NumVendProp_prp
                End Get
            End Property

            Public ReadOnly Property NumParc_prp() As WhereParameter
                Get
                    Dim where__NumParc_prp As WhereParameter = New WhereParameter(ColumnNames.NumParc_prp, Parameters.NumParc_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__NumParc_prp)
                    Return where__NumParc_prp
                End Get
            End Property

            Public ReadOnly Property NumParcGer_prp() As WhereParameter
                Get
                    Dim where__NumParcGer_prp As WhereParameter = New WhereParameter(ColumnNames.NumParcGer_prp, Parameters.NumParcGer_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__NumParcGer_prp)
                    Return where__NumParcGer_prp
                End Get
            End Property

            Public ReadOnly Property TipoParc_prp() As WhereParameter
                Get
                    Dim where__TipoParc_prp As WhereParameter = New WhereParameter(ColumnNames.TipoParc_prp, Parameters.TipoParc_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__TipoParc_prp)
                    Return where__TipoParc_prp
                End Get
            End Property

            Public ReadOnly Property TipoContrato_prp() As WhereParameter
                Get
                    ' TipoContrato_prp conditions carry the TinyInt definition.
                    Dim where__TipoContrato_prp As WhereParameter = New WhereParameter(ColumnNames.TipoContrato_prp, Parameters.TipoContrato_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__TipoContrato_prp)
                    Return where__TipoContrato_prp
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_prp() As WhereParameter
                Get
                    Dim where__TipoOperacao_prp As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_prp, Parameters.TipoOperacao_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__TipoOperacao_prp)
                    Return where__TipoOperacao_prp
                End Get
            End Property

            Public ReadOnly Property Observacao_prp() As WhereParameter
                Get
                    ' Observacao_prp conditions carry the Text definition, with the Equal operand
                    ' set the same way as for every other column.
                    Dim where__Observacao_prp As WhereParameter = New WhereParameter(ColumnNames.Observacao_prp, Parameters.Observacao_prp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where__Observacao_prp)
                    Return where__Observacao_prp
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached form: the first read gets a registered parameter from TearOff.ID_prp and keeps
        ''' it. Later reads return that same object without registering again, so one condition per
        ''' column results however often the property is read.
        ''' </summary>
        Public ReadOnly Property ID_prp() As WhereParameter
            Get
                If _ID_prp_W Is Nothing Then
                    _ID_prp_W = TearOff.ID_prp
                End If
                Return _ID_prp_W
            End Get
        End Property

        Public ReadOnly Property IDrap_prp() As WhereParameter
            Get
                ' Cached independently of _ID_prp_W, so conditions on different columns each
                ' register once.
                If _IDrap_prp_W Is Nothing Then
                    _IDrap_prp_W = TearOff.IDrap_prp
                End If
                Return _IDrap_prp_W
            End Get
        End Property

        Public ReadOnly Property Banco_prp() As WhereParameter
            Get
                If _Banco_prp_W Is Nothing Then
                    _Banco_prp_W = TearOff.Banco_prp
                End If
                Return _Banco_prp_W
            End Get
        End Property

        Public ReadOnly Property SeuNumero_prp() As WhereParameter
            Get
                If _SeuNumero_prp_W Is Nothing Then
                    _SeuNumero_prp_W = TearOff.SeuNumero_prp
                End If
                Return _SeuNumero_prp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_prp() As WhereParameter
            Get
                If _Empresa_prp_W Is Nothing Then
                    _Empresa_prp_W = TearOff.Empresa_prp
                End If
                Return _Empresa_prp_W
            End Get
        End Property

        Public ReadOnly Property Obra_prp() As WhereParameter
            Get
                If _Obra_prp_W Is Nothing Then
                    _Obra_prp_W = TearOff.Obra_prp
                End If
                Return _Obra_prp_W
            End Get
        End Property

        Public ReadOnly Property NumVendProp_prp() As WhereParameter
            Get
                If _NumVendProp_prp_W Is Nothing Then
                    _NumVendProp_prp_W = TearOff.NumVendProp_prp
                End If
                Return _NumVendProp_prp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_prp() As WhereParameter
            Get
                If _NumParc_prp_W Is Nothing Then
                    _NumParc_prp_W = TearOff.NumParc_prp
                End If
                Return _NumParc_prp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_prp() As WhereParameter
            Get
                If _NumParcGer_prp_W Is Nothing Then
                    _NumParcGer_prp_W = TearOff.NumParcGer_prp
                End If
                Return _NumParcGer_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_prp() As WhereParameter
            Get
                If _TipoParc_prp_W Is Nothing Then
                    _TipoParc_prp_W = TearOff.TipoParc_prp
                End If
                Return _TipoParc_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoContrato_prp() As WhereParameter
            Get
                If _TipoContrato_prp_W Is Nothing Then
                    _TipoContrato_prp_W = TearOff.TipoContrato_prp
                End If
                Return _TipoContrato_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_prp() As WhereParameter
            Get
                If _TipoOperacao_prp_W Is Nothing Then
                    _TipoOperacao_prp_W = TearOff.TipoOperacao_prp
                End If
                Return _TipoOperacao_prp_W
            End Get
        End Property

        Public ReadOnly Property Observacao_prp() As WhereParameter
            Get
                If _Observacao_prp_W Is Nothing Then
                    _Observacao_prp_W = TearOff.Observacao_prp
                End If
                Return _Observacao_prp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. A non-Nothing slot means its parameter has already been
        ''' registered with the Query since the last WhereClauseReset.
        ''' </summary>
        Private _ID_prp_W As WhereParameter = Nothing
        Private _IDrap_prp_W As WhereParameter = Nothing
        Private _Banco_prp_W As WhereParameter = Nothing
        Private _SeuNumero_prp_W As WhereParameter = Nothing
        Private _Empresa_prp_W As WhereParameter = Nothing
        Private _Obra_prp_W As WhereParameter = Nothing
        Private _NumVendProp_prp_W As WhereParameter = Nothing
        Private _NumParc_prp_W As WhereParameter = Nothing
        Private _NumParcGer_prp_W As WhereParameter = Nothing
        Private _TipoParc_prp_W As WhereParameter = Nothing
        Private _TipoContrato_prp_W As WhereParameter = Nothing
        Private _TipoOperacao_prp_W As WhereParameter = Nothing
        Private _Observacao_prp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached where parameters and then flushes them from the Query. Both steps are
        ''' needed: a slot left set after the flush would be returned by its property without being
        ''' registered again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _ID_prp_W = Nothing
            _IDrap_prp_W = Nothing
            _Banco_prp_W = Nothing
            _SeuNumero_prp_W = Nothing
            _Empresa_prp_W = Nothing
            _Obra_prp_W = Nothing
            _NumVendProp_prp_W = Nothing
            _NumParc_prp_W = Nothing
            _NumParcGer_prp_W = Nothing
            _TipoParc_prp_W = Nothing
            _TipoContrato_prp_W = Nothing
            _TipoOperacao_prp_W = Nothing
            _Observacao_prp_W = Nothing
            ' The slots are already cleared at this point, so after this call the next read of any
            ' column property registers a fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity, so the clause needs only the Query and QuerySource members of
        ''' whatever entity created it.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, mirroring Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Builds aggregate parameters column by column the same way WhereClause builds where
    ''' parameters. It registers them with AddAggregateParameter, which takes no table name.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One TearOffAggregateParameter per clause, built on first use.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter from the column name and its
        ''' Parameters definition; only the cached properties of AggregateClause avoid duplicates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property ID_prp() As AggregateParameter
                Get
                    ' An AggregateParameter is built from just the column name and its Parameters
                    ' definition, with no operand involved.
                    Dim where__ID_prp As AggregateParameter = New AggregateParameter(ColumnNames.ID_prp, Parameters.ID_prp)
                    ' Unlike the where registration, no QuerySource is passed here.
                    Me._clause._entity.Query.AddAggregateParameter(where__ID_prp)
                    Return where__ID_prp
                End Get
            End Property

            Public ReadOnly Property IDrap_prp() As AggregateParameter
                Get
                    Dim where__IDrap_prp As AggregateParameter = New AggregateParameter(ColumnNames.IDrap_prp, Parameters.IDrap_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__IDrap_prp)
                    Return where__IDrap_prp
                End Get
            End Property

            Public ReadOnly Property Banco_prp() As AggregateParameter
                Get
                    Dim where__Banco_prp As AggregateParameter = New AggregateParameter(ColumnNames.Banco_prp, Parameters.Banco_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__Banco_prp)
                    Return where__Banco_prp
                End Get
            End Property

            Public ReadOnly Property SeuNumero_prp() As AggregateParameter
                Get
                    Dim where__SeuNumero_prp As AggregateParameter = New AggregateParameter(ColumnNames.SeuNumero_prp, Parameters.SeuNumero_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__SeuNumero_prp)
                    Return where__SeuNumero_prp
                End Get
            End Property

            Public ReadOnly Property Empresa_prp() As AggregateParameter
                Get
                    Dim where__Empresa_prp As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_prp, Parameters.Empresa_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__Empresa_prp)
                    Return where__Empresa_prp
                End Get
            End Property

            Public ReadOnly Property Obra_prp() As AggregateParameter
                Get
                    Dim where__Obra_prp As AggregateParameter = New AggregateParameter(ColumnNames.Obra_prp, Parameters.Obra_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__Obra_prp)
                    Return where__Obra_prp
                End Get
            End Property

            Public ReadOnly Property NumVendProp_prp() As AggregateParameter
                Get
                    Dim where__NumVendProp_prp As AggregateParameter = New AggregateParameter(ColumnNames.NumVendProp_prp, Parameters.NumVendProp_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__NumVendProp_prp)
                    Return where__NumVendProp_prp
                End Get
            End Property

            Public ReadOnly Property NumParc_prp() As AggregateParameter
                Get
                    Dim where__NumParc_prp As AggregateParameter = New AggregateParameter(ColumnNames.NumParc_prp, Parameters.NumParc_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__NumParc_prp)
                    Return where__NumParc_prp
                End Get
            End Property

            Public ReadOnly Property NumParcGer_prp() As AggregateParameter
                Get
                    Dim where__NumParcGer_prp As AggregateParameter = New AggregateParameter(ColumnNames.NumParcGer_prp, Parameters.NumParcGer_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__NumParcGer_prp)
                    Return where__NumParcGer_prp
                End Get
            End Property

            Public ReadOnly Property TipoParc_prp() As AggregateParameter
                Get
                    Dim where__TipoParc_prp As AggregateParameter = New AggregateParameter(ColumnNames.TipoParc_prp, Parameters.TipoParc_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__TipoParc_prp)
                    Return where__TipoParc_prp
                End Get
            End Property

            Public ReadOnly Property TipoContrato_prp() As AggregateParameter
                Get
                    Dim where__TipoContrato_prp As AggregateParameter = New AggregateParameter(ColumnNames.TipoContrato_prp, Parameters.TipoContrato_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__TipoContrato_prp)
                    Return where__TipoContrato_prp
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_prp() As AggregateParameter
                Get
                    Dim where__TipoOperacao_prp As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_prp, Parameters.TipoOperacao_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__TipoOperacao_prp)
                    Return where__TipoOperacao_prp
                End Get
            End Property

            Public ReadOnly Property Observacao_prp() As AggregateParameter
                Get
                    Dim where__Observacao_prp As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_prp, Parameters.Observacao_prp)
                    Me._clause._entity.Query.AddAggregateParameter(where__Observacao_prp)
                    Return where__Observacao_prp
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers through TearOff and caches the result; later reads return the
        ''' cached parameter.
        ''' </summary>
        Public ReadOnly Property ID_prp() As AggregateParameter
            Get
                If _ID_prp_W Is Nothing Then
                    _ID_prp_W = TearOff.ID_prp
                End If
                Return _ID_prp_W
            End Get
        End Property

        Public ReadOnly Property IDrap_prp() As AggregateParameter
            Get
                ' Each column has its own slot, so registering IDrap_prp does not stop ID_prp from
                ' registering on its own first read.
                If _IDrap_prp_W Is Nothing Then
                    _IDrap_prp_W = TearOff.IDrap_prp
                End If
                Return _IDrap_prp_W
            End Get
        End Property

        Public ReadOnly Property Banco_prp() As AggregateParameter
            Get
                If _Banco_prp_W Is Nothing Then
                    _Banco_prp_W = TearOff.Banco_prp
                End If
                Return _Banco_prp_W
            End Get
        End Property

        Public ReadOnly Property SeuNumero_prp() As AggregateParameter
            Get
                If _SeuNumero_prp_W Is Nothing Then
                    _SeuNumero_prp_W = TearOff.SeuNumero_prp
                End If
                Return _SeuNumero_prp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_prp() As AggregateParameter
            Get
                If _Empresa_prp_W Is Nothing Then
                    _Empresa_prp_W = TearOff.Empresa_prp
                End If
                Return _Empresa_prp_W
            End Get
        End Property

        Public ReadOnly Property Obra_prp() As AggregateParameter
            Get
                If _Obra_prp_W Is Nothing Then
                    _Obra_prp_W = TearOff.Obra_prp
                End If
                Return _Obra_prp_W
            End Get
        End Property

        Public ReadOnly Property NumVendProp_prp() As AggregateParameter
            Get
                If _NumVendProp_prp_W Is Nothing Then
                    _NumVendProp_prp_W = TearOff.NumVendProp_prp
                End If
                Return _NumVendProp_prp_W
            End Get
        End Property

        Public ReadOnly Property NumParc_prp() As AggregateParameter
            Get
                If _NumParc_prp_W Is Nothing Then
                    _NumParc_prp_W = TearOff.NumParc_prp
                End If
                Return _NumParc_prp_W
            End Get
        End Property

        Public ReadOnly Property NumParcGer_prp() As AggregateParameter
            Get
                If _NumParcGer_prp_W Is Nothing Then
                    _NumParcGer_prp_W = TearOff.NumParcGer_prp
                End If
                Return _NumParcGer_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoParc_prp() As AggregateParameter
            Get
                If _TipoParc_prp_W Is Nothing Then
                    _TipoParc_prp_W = TearOff.TipoParc_prp
                End If
                Return _TipoParc_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoContrato_prp() As AggregateParameter
            Get
                If _TipoContrato_prp_W Is Nothing Then
                    _TipoContrato_prp_W = TearOff.TipoContrato_prp
                End If
                Return _TipoContrato_prp_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_prp() As AggregateParameter
            Get
                If _TipoOperacao_prp_W Is Nothing Then
                    _TipoOperacao_prp_W = TearOff.TipoOperacao_prp
                End If
                Return _TipoOperacao_prp_W
            End Get
        End Property

        Public ReadOnly Property Observacao_prp() As AggregateParameter
            Get
                If _Observacao_prp_W Is Nothing Then
                    _Observacao_prp_W = TearOff.Observacao_prp
                End If
                Return _Observacao_prp_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache slots, cleared only by AggregateClauseReset.
        ''' </summary>
        Private _ID_prp_W As AggregateParameter = Nothing
        Private _IDrap_prp_W As AggregateParameter = Nothing
        Private _Banco_prp_W As AggregateParameter = Nothing
        Private _SeuNumero_prp_W As AggregateParameter = Nothing
        Private _Empresa_prp_W As AggregateParameter = Nothing
        Private _Obra_prp_W As AggregateParameter = Nothing
        Private _NumVendProp_prp_W As AggregateParameter = Nothing
        Private _NumParc_prp_W As AggregateParameter = Nothing
        Private _NumParcGer_prp_W As AggregateParameter = Nothing
        Private _TipoParc_prp_W As AggregateParameter = Nothing
        Private _TipoContrato_prp_W As AggregateParameter = Nothing
        Private _TipoOperacao_prp_W As AggregateParameter = Nothing
        Private _Observacao_prp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same two-step reset as WhereClauseReset. The slots are cleared so the next read
        ''' registers again, and then FlushAggregateParameters is called on the Query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _ID_prp_W = Nothing
            _IDrap_prp_W = Nothing
            _Banco_prp_W = Nothing
            _SeuNumero_prp_W = Nothing
            _Empresa_prp_W = Nothing
            _Obra_prp_W = Nothing
            _NumVendProp_prp_W = Nothing
            _NumParc_prp_W = Nothing
            _NumParcGer_prp_W = Nothing
            _TipoParc_prp_W = Nothing
            _TipoContrato_prp_W = Nothing
            _TipoOperacao_prp_W = Nothing
            _Observacao_prp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Definitions of the ADO parameter for each column. Every read calls CriaADODBAParameter
    ''' again, passing the column name prefixed with @, the SqlDbType and a size; nothing is stored
    ''' in this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property ID_prp As UAUADODB.Parameter
            Get
                ' Numeric types pass size 0; only the VarChar and Text columns pass a real size.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.ID_prp, SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IDrap_prp As UAUADODB.Parameter
            Get
                ' BigInt, the SQL counterpart of the Int64 IDrap_prp property.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.IDrap_prp, SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_prp As UAUADODB.Parameter
            Get
                ' SmallInt for the Int16 Banco_prp property.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Banco_prp, SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SeuNumero_prp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.SeuNumero_prp, SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_prp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Empresa_prp, SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_prp As UAUADODB.Parameter
            Get
                ' VarChar with size 5, passed to CriaADODBAParameter alongside the type.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Obra_prp, SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumVendProp_prp As UAUADODB.Parameter
            Get
                ' Int for the Int32 NumVendProp_prp property; NumParc_prp and NumParcGer_prp use
                ' the same type.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumVendProp_prp, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_prp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumParc_prp, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_prp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.NumParcGer_prp, SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoParc_prp As UAUADODB.Parameter
            Get
                ' VarChar with size 3 for TipoParc_prp.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.TipoParc_prp, SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property TipoContrato_prp As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte-typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.TipoContrato_prp, SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOperacao_prp As UAUADODB.Parameter
            Get
                ' VarChar with size 50.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.TipoOperacao_prp, SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_prp As UAUADODB.Parameter
            Get
                ' Text with size 2147483647, the largest Integer value.
                Return UAUADODBUtil.CriaADODBAParameter("@" & ColumnNames.Observacao_prp, SqlDbType.Text, 2147483647)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' The literal column names, used as keys for field access, null checks and join lookups, and
    ''' with an @ prefix as parameter names. The insert command turns parameter names back into
    ''' column names by removing the @, so a constant renamed here changes both.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const ID_prp As String = "ID_prp"
        Public Const IDrap_prp As String = "IDrap_prp"
        Public Const Banco_prp As String = "Banco_prp"
        Public Const SeuNumero_prp As String = "SeuNumero_prp"
        Public Const Empresa_prp As String = "Empresa_prp"
        Public Const Obra_prp As String = "Obra_prp"
        Public Const NumVendProp_prp As String = "NumVendProp_prp"
        Public Const NumParc_prp As String = "NumParc_prp"
        Public Const NumParcGer_prp As String = "NumParcGer_prp"
        Public Const TipoParc_prp As String = "TipoParc_prp"
        Public Const TipoContrato_prp As String = "TipoContrato_prp"
        Public Const TipoOperacao_prp As String = "TipoOperacao_prp"
        Public Const Observacao_prp As String = "Observacao_prp"

    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column, which every typed property passes to
    ''' MyBase.GetField with the column name. The class is private, so only this class touches it.
    ''' </summary>
    Private Class MyFields

        Public Property ID_prp As UAUADODB.Field
        Public Property IDrap_prp As UAUADODB.Field
        Public Property Banco_prp As UAUADODB.Field
        Public Property SeuNumero_prp As UAUADODB.Field
        Public Property Empresa_prp As UAUADODB.Field
        Public Property Obra_prp As UAUADODB.Field
        Public Property NumVendProp_prp As UAUADODB.Field
        Public Property NumParc_prp As UAUADODB.Field
        Public Property NumParcGer_prp As UAUADODB.Field
        Public Property TipoParc_prp As UAUADODB.Field
        Public Property TipoContrato_prp As UAUADODB.Field
        Public Property TipoOperacao_prp As UAUADODB.Field
        Public Property Observacao_prp As UAUADODB.Field

    End Class
#End Region

#Region "Crud"
    ''' <summary>
    ''' Builds the INSERT for the current row. CreateParameters appends all thirteen parameters with
    ''' ID_prp last, and the loop turns every other parameter name into a bracketed column and a ?
    ''' placeholder. The VALUES list thus has twelve positional placeholders in append order, and
    ''' the trailing ? in the SELECT lines up with ID_prp.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command is made on each call and nothing is cached, so each insert rebuilds the
        ' text and parameters.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim column, parameter As StringBuilder
        column = New StringBuilder()
        parameter = New StringBuilder()

        ' adCmdText, because the statement text is composed below.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Must run before the loop, which reads the names back from cmd.Parameters.
        CreateParameters(cmd)

        For Each objParameter As UAUADODB.Parameter In cmd.Parameters
            ' The key is left out of the column list because GetIdentityField names it as the
            ' identity column; its value comes back through the output parameter instead.
            If objParameter.Name <> Parameters.ID_prp.Name Then
                ' For example, @Banco_prp becomes [Banco_prp], with a trailing comma that is cut
                ' off when the statement text is formatted.
                column.Append("[" & objParameter.Name.Replace("@", "") & "],")
                parameter.Append("?,")
            End If
        Next

        Dim tranType As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Switching the appended ID_prp parameter to output lets SELECT ? = SCOPE_IDENTITY() hand
        ' the new key back through it.
        cmd.Parameters(Parameters.ID_prp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the final comma from each list. With the columns above,
        ' the text reads INSERT INTO [ParcelasRelacionadas] ([IDrap_prp],...,[Observacao_prp])
        ' VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY().
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, column.ToString(0, column.Length - 1), parameter.ToString(0, parameter.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert. The statement text is produced by the
    ''' base GetSQLUpdate from cmd.Parameters, so changing CreateParameters changes this command
    ''' too.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' Built fresh on each call, as for the insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a delete keyed on ID_prp alone. Only that parameter is appended, the text
    ''' CriaDeclaracaoParametros returns for it starts the command, and DELETE FROM
    ''' [ParcelasRelacionadas] WHERE followed by the base key predicate completes it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim where As New StringBuilder

        ' No CreateParameters here, because the delete needs only the key.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.ID_prp)
        ' The text returned for the appended key parameter becomes the start of CommandText, and
        ' the DELETE statement is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Appended with +=, so the declaration text already in CommandText stays in front.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function
#End Region

#Region "Helper Functions"
    ''' <summary>
    ''' Fixes the parameter order shared by the insert and update commands: the twelve non-key
    ''' columns in ColumnNames order, then ID_prp. The insert relies on ID_prp being last to bind
    ''' the SCOPE_IDENTITY placeholder, so new columns must be added before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.IDrap_prp)
        cmd.Parameters.Append(Parameters.Banco_prp)
        cmd.Parameters.Append(Parameters.SeuNumero_prp)
        cmd.Parameters.Append(Parameters.Empresa_prp)
        cmd.Parameters.Append(Parameters.Obra_prp)
        cmd.Parameters.Append(Parameters.NumVendProp_prp)
        cmd.Parameters.Append(Parameters.NumParc_prp)
        cmd.Parameters.Append(Parameters.NumParcGer_prp)
        cmd.Parameters.Append(Parameters.TipoParc_prp)
        cmd.Parameters.Append(Parameters.TipoContrato_prp)
        cmd.Parameters.Append(Parameters.TipoOperacao_prp)
        cmd.Parameters.Append(Parameters.Observacao_prp)
        ' Must stay last: the insert skips it in the column list and binds it to the final ? of
        ' SELECT ? = SCOPE_IDENTITY().
        cmd.Parameters.Append(Parameters.ID_prp)
    End Sub

    ''' <summary>
    ''' The key is the single column ID_prp, the same column LoadByPrimaryKey and Delete take as
    ''' their only argument.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.ID_prp}
    End Function

    ''' <summary>
    ''' Names the same column as the key, consistent with the insert excluding ID_prp from its
    ''' columns and reading it back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        '(Se a chave primária já for uma coluna identity, devolva o nome dela. Caso contrário, devolva nulo)
        Return ColumnNames.ID_prp

    End Function

#End Region

#Region "Movimentação do cursor"

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward, so the cost
    ''' grows with Index. With RowCount 10, for example, Index 3 rewinds and calls MoveNext three
    ''' times, while Index 25 stops on the tenth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An index at or past RowCount steps RowCount - 1 times from the first row, leaving
        ' the cursor on the last row rather than raising an error.
        If Index >= Me.RowCount Then
            ' Rewinds first so the MoveNext calls are counted from the first row, whatever the
            ' current position.
            Me.Rewind()
            ' With RowCount 0 or 1 the range is empty, so the cursor stays where Rewind put it.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' Zero and any negative index both rewind to the first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        Me.Rewind()
        ' Using Index - 1 as the upper bound gives exactly Index MoveNext calls from the first
        ' row.
        For i = 0 To Index - 1
            Me.MoveNext()
        Next

    End Sub

#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Esta função limpa e inicializa o objeto de join para ser utilizado em uma pesquisa.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and handed to Query.SetJoins on the first read only. Later
            ' reads return the same object without calling SetJoins again.
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                ' Registration happens before the proxy is returned, so joins later added through
                ' it go into a list the Query already holds.
                Me.Query.SetJoins(_joins)

            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Wraps one JoinParameter, the entry JoinsProxy keeps for a joined alias. It exposes that
    ''' entry's result columns and its join conditions per column of this table.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Forwards the column name to the wrapped JoinParameter unchanged.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Empties the condition dictionary of the underlying JoinParameter. Conditions cached
        ''' in this JoinClause's fields are set back to Nothing too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            ' Without clearing these slots, the properties below would keep returning conditions
            ' that are no longer in the dictionary.
            _ID_prp_J = Nothing
            _IDrap_prp_J = Nothing
            _Banco_prp_J = Nothing
            _SeuNumero_prp_J = Nothing
            _Empresa_prp_J = Nothing
            _Obra_prp_J = Nothing
            _NumVendProp_prp_J = Nothing
            _NumParc_prp_J = Nothing
            _NumParcGer_prp_J = Nothing
            _TipoParc_prp_J = Nothing
            _TipoContrato_prp_J = Nothing
            _TipoOperacao_prp_J = Nothing
            _Observacao_prp_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or fetches a join condition keyed by column text. With no FromJoinClause the key is
        ''' the bare column name; otherwise it is qualified by that clause's alias, so alias P with
        ''' Parameters.Banco_prp gives [P].[Banco_prp]. An existing key returns the stored condition
        ''' unchanged, ignoring the Operand passed now.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim parameterName As String

            If FromJoinClause Is Nothing Then
                ' Bare keys take the same form as the ColumnNames keys that TearOffJoinParameter
                ' looks up.
                parameterName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Brackets both parts, so the alias and the column are quoted separately in the
                ' key text.
                parameterName = ("[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
            End If

            ' Duplicate requests for the same key never add a second condition.
            If _joinparameter.JoinConditions.ContainsKey(parameterName) Then
                Return _joinparameter.JoinConditions(parameterName)
            Else
                ' The tear-off properties pass "ParcelasRelacionadas" as the last constructor
                ' argument. Conditions made here pass Nothing there instead and take the caller's
                ' Operand.
                Dim join As New JoinCondition(parameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
                Return join
            End If

        End Function

        ''' <summary>
        ''' Cached per JoinClause. Because JoinsProxy.Item builds a new JoinClause on each lookup,
        ''' this cache lasts only as long as the caller keeps that object, while the condition
        ''' itself stays in the JoinParameter's dictionary.
        ''' </summary>
        Public ReadOnly Property ID_prp() As JoinCondition
            Get
                If Me._ID_prp_J Is Nothing Then
                    Me._ID_prp_J = TearOff.ID_prp
                End If
                Return Me._ID_prp_J
            End Get
        End Property
        Public ReadOnly Property IDrap_prp() As JoinCondition
            Get
                If Me._IDrap_prp_J Is Nothing Then
                    Me._IDrap_prp_J = TearOff.IDrap_prp
                End If
                Return Me._IDrap_prp_J
            End Get
        End Property
        Public ReadOnly Property Banco_prp() As JoinCondition
            Get
                If Me._Banco_prp_J Is Nothing Then
                    Me._Banco_prp_J = TearOff.Banco_prp
                End If
                Return Me._Banco_prp_J
            End Get
        End Property
        Public ReadOnly Property SeuNumero_prp() As JoinCondition
            Get
                If Me._SeuNumero_prp_J Is Nothing Then
                    Me._SeuNumero_prp_J = TearOff.SeuNumero_prp
                End If
                Return Me._SeuNumero_prp_J
            End Get
        End Property
        Public ReadOnly Property Empresa_prp() As JoinCondition
            Get
                If Me._Empresa_prp_J Is Nothing Then
                    Me._Empresa_prp_J = TearOff.Empresa_prp
                End If
                Return Me._Empresa_prp_J
            End Get
        End Property
        Public ReadOnly Property Obra_prp() As JoinCondition
            Get
                If Me._Obra_prp_J Is Nothing Then
                    Me._Obra_prp_J = TearOff.Obra_prp
                End If
                Return Me._Obra_prp_J
            End Get
        End Property
        Public ReadOnly Property NumVendProp_prp() As JoinCondition
            Get
                If Me._NumVendProp_prp_J Is Nothing Then
                    Me._NumVendProp_prp_J = TearOff.NumVendProp_prp
                End If
                Return Me._NumVendProp_prp_J
            End Get
        End Property
        Public ReadOnly Property NumParc_prp() As JoinCondition
            Get
                If Me._NumParc_prp_J Is Nothing Then
                    Me._NumParc_prp_J = TearOff.NumParc_prp
                End If
                Return Me._NumParc_prp_J
            End Get
        End Property
        Public ReadOnly Property NumParcGer_prp() As JoinCondition
            Get
                If Me._NumParcGer_prp_J Is Nothing Then
                    Me._NumParcGer_prp_J = TearOff.NumParcGer_prp
                End If
                Return Me._NumParcGer_prp_J
            End Get
        End Property
        Public ReadOnly Property TipoParc_prp() As JoinCondition
            Get
                If Me._TipoParc_prp_J Is Nothing Then
                    Me._TipoParc_prp_J = TearOff.TipoParc_prp
                End If
                Return Me._TipoParc_prp_J
            End Get
        End Property
        Public ReadOnly Property TipoContrato_prp() As JoinCondition
            Get
                If Me._TipoContrato_prp_J Is Nothing Then
                    Me._TipoContrato_prp_J = TearOff.TipoContrato_prp
                End If
                Return Me._TipoContrato_prp_J
            End Get
        End Property
        Public ReadOnly Property TipoOperacao_prp() As JoinCondition
            Get
                If Me._TipoOperacao_prp_J Is Nothing Then
                    Me._TipoOperacao_prp_J = TearOff.TipoOperacao_prp
                End If
                Return Me._TipoOperacao_prp_J
            End Get
        End Property
        Public ReadOnly Property Observacao_prp() As JoinCondition
            Get
                If Me._Observacao_prp_J Is Nothing Then
                    Me._Observacao_prp_J = TearOff.Observacao_prp
                End If
                Return Me._Observacao_prp_J
            End Get
        End Property
        Private _ID_prp_J As JoinCondition = Nothing
        Private _IDrap_prp_J As JoinCondition = Nothing
        Private _Banco_prp_J As JoinCondition = Nothing
        Private _SeuNumero_prp_J As JoinCondition = Nothing
        Private _Empresa_prp_J As JoinCondition = Nothing
        Private _Obra_prp_J As JoinCondition = Nothing
        Private _NumVendProp_prp_J As JoinCondition = Nothing
        Private _NumParc_prp_J As JoinCondition = Nothing
        Private _NumParcGer_prp_J As JoinCondition = Nothing
        Private _TipoParc_prp_J As JoinCondition = Nothing
        Private _TipoContrato_prp_J As JoinCondition = Nothing
        Private _TipoOperacao_prp_J As JoinCondition = Nothing
        Private _Observacao_prp_J As JoinCondition = Nothing

        ''' <summary>
        ''' Looks up each column's condition in the JoinParameter's dictionary by its ColumnNames
        ''' key, and creates and adds one with the Equal operand only when it is absent. Repeated
        ''' reads, even from different JoinClause objects over the same parameter, therefore return
        ''' the one stored condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
            Public ReadOnly Property ID_prp() As JoinCondition
                Get
                    ' The lookup key is the plain column name, so a condition that
                    ' AddJoinCondition stored under an alias-qualified key is not found here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ID_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ID_prp)
                    Else
                        ' The table name is passed as a literal rather than read from QuerySource,
                        ' so a changed QuerySource does not reach join conditions.
                        Dim where As New JoinCondition(ColumnNames.ID_prp, Parameters.ID_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property IDrap_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.IDrap_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.IDrap_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.IDrap_prp, Parameters.IDrap_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Banco_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Banco_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.Banco_prp, Parameters.Banco_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property SeuNumero_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.SeuNumero_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.SeuNumero_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.SeuNumero_prp, Parameters.SeuNumero_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Empresa_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Empresa_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.Empresa_prp, Parameters.Empresa_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Obra_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Obra_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.Obra_prp, Parameters.Obra_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumVendProp_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumVendProp_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.NumVendProp_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.NumVendProp_prp, Parameters.NumVendProp_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumParc_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParc_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.NumParc_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.NumParc_prp, Parameters.NumParc_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumParcGer_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumParcGer_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.NumParcGer_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.NumParcGer_prp, Parameters.NumParcGer_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TipoParc_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoParc_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoParc_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.TipoParc_prp, Parameters.TipoParc_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TipoContrato_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoContrato_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoContrato_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.TipoContrato_prp, Parameters.TipoContrato_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TipoOperacao_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoOperacao_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoOperacao_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.TipoOperacao_prp, Parameters.TipoOperacao_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Observacao_prp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Observacao_prp) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Observacao_prp)
                    Else
                        Dim where As New JoinCondition(ColumnNames.Observacao_prp, Parameters.Observacao_prp, "", WhereParameter.Operand.Equal, False, Nothing, "ParcelasRelacionadas")
                        _clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Built once per JoinClause from its JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' The join list that the Joins property hands to the entity's Query. Its indexer shadows the
    ''' base one so that lookups return JoinClause wrappers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Looks up by alias: a match yields a new JoinClause around the stored JoinParameter on
        ''' every call, and an unknown alias yields Nothing, so callers must check before using the
        ''' result.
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

    ''' <summary>
    ''' Runs the not-null checks. The Catch rethrows with a bare Throw, which keeps the original
    ''' exception and its stack trace, so ExceptionValoresInvalidos reaches the caller as thrown.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo)
        Try
            Me.ValidaDadosNotNull(objParcelasRelacionadasInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal ID_prp As Int64)

    End Sub

    ''' <summary>
    ''' Collects the names of the string columns that are Nothing in the info object and throws once
    ''' for all of them. For example, Obra_prp and Observacao_prp both Nothing give
    ''' "Obra_prp,Observacao_prp," with its trailing comma. Only Is Nothing is tested, so an empty
    ''' string passes, and no other column is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo)
        Dim nomeColunasComErro As String = ""
        Try

            ' Only the four String columns are tested, in column order, which also fixes the order
            ' of the names in the message.
            If objParcelasRelacionadasInfo.Obra_prp Is Nothing Then
                nomeColunasComErro += "Obra_prp,"
            End If
            If objParcelasRelacionadasInfo.TipoParc_prp Is Nothing Then
                nomeColunasComErro += "TipoParc_prp,"
            End If
            If objParcelasRelacionadasInfo.TipoOperacao_prp Is Nothing Then
                nomeColunasComErro += "TipoOperacao_prp,"
            End If
            If objParcelasRelacionadasInfo.Observacao_prp Is Nothing Then
                nomeColunasComErro += "Observacao_prp,"
            End If

            ' Empty text means every checked column was set, and the method returns without
            ' throwing.
            If nomeColunasComErro <> "" Then
                Throw (New ExceptionValoresInvalidos("", nomeColunasComErro))
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row from the info object after validating it. When rows are loaded, FindByPrimaryKey
    ''' is tried with the info first; if it leaves the view at EOF a new row is added, otherwise the
    ''' row it found is overwritten. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo)
        Try
            ' Validation runs before any row is added or searched for, so invalid input leaves the
            ' cursor and the row count untouched.
            ValidaDados(objParcelasRelacionadasInfo)
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey receives the whole info object, and EOF afterwards is taken to
                ' mean that no loaded row matched.
                Me.FindByPrimaryKey(objParcelasRelacionadasInfo)
                If Me.DefaultView.EOF = True Then
                    ' Reached only when the lookup found nothing. When it does find a row, no new
                    ' row is added and that row is overwritten below.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Every column except ID_prp is copied. A reused row keeps the key it was found with,
            ' and a newly added row gets no key from the info.
            Me.IDrap_prp = objParcelasRelacionadasInfo.IDrap_prp
            Me.Banco_prp = objParcelasRelacionadasInfo.Banco_prp
            Me.SeuNumero_prp = objParcelasRelacionadasInfo.SeuNumero_prp
            Me.Empresa_prp = objParcelasRelacionadasInfo.Empresa_prp
            Me.Obra_prp = objParcelasRelacionadasInfo.Obra_prp
            Me.NumVendProp_prp = objParcelasRelacionadasInfo.NumVendProp_prp
            Me.NumParc_prp = objParcelasRelacionadasInfo.NumParc_prp
            Me.NumParcGer_prp = objParcelasRelacionadasInfo.NumParcGer_prp
            Me.TipoParc_prp = objParcelasRelacionadasInfo.TipoParc_prp
            Me.TipoContrato_prp = objParcelasRelacionadasInfo.TipoContrato_prp
            Me.TipoOperacao_prp = objParcelasRelacionadasInfo.TipoOperacao_prp
            Me.Observacao_prp = objParcelasRelacionadasInfo.Observacao_prp

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base Insert write the info, then returns the info's ID_prp as read after
    ''' that call. CInt narrows the Int64, so a key above 2147483647 raises OverflowException here
    ''' even though the insert has already run.
    ''' </summary>
    Public Function Insert(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo) As Integer
        Try
            ' Validation comes first, so the base Insert is never called with Nothing in a checked
            ' string column.
            ValidaDados(objParcelasRelacionadasInfo)
            MyBase.Insert(objParcelasRelacionadasInfo)
            Return CInt(objParcelasRelacionadasInfo.ID_prp)
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates, then hands the info to the base Alter; a failed validation means Alter is never
    ''' called.
    ''' </summary>
    Public Sub Alter(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo)
        Try
            ValidaDados(objParcelasRelacionadasInfo)
            MyBase.Alter(objParcelasRelacionadasInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone by wrapping ID_prp in a new info object, whose other fields stay at
    ''' their defaults, and calling the info overload.
    ''' </summary>
    Public Sub Delete(ByVal ID_prp As Int64)
        Try
            ValidaDELETE(ID_prp)
            Dim objParcelasRelacionadasInfo As New ParcelasRelacionadasInfo()
            objParcelasRelacionadasInfo.ID_prp = ID_prp
            ' Calls the overload below, which performs the base delete and the local row removal.
            Delete(objParcelasRelacionadasInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through MyBase.Delete. Then, if rows are loaded, it also removes the
    ''' matching row from the local view so the loaded data reflects the delete.
    ''' </summary>
    Public Sub Delete(ByVal objParcelasRelacionadasInfo As ParcelasRelacionadasInfo)
        Dim cParcelasRelacionadas As New ParcelasRelacionadas()
        Try
            ValidaDELETE(objParcelasRelacionadasInfo.ID_prp)
            ' The base Delete runs before the local view is touched, so if it throws, the loaded
            ' rows stay as they were.
            MyBase.Delete(objParcelasRelacionadasInfo)
            ' With nothing loaded there is no local row to remove, and the position is neither
            ' saved nor restored.
            If Me.RowCount <> 0 Then
                ' Position and filter are saved because the FindByPrimaryKey lookup moves the
                ' cursor; RestaurarPosicaoFiltro puts them back after the local row is gone.
                Me.ArmazenarPosicaoEFiltro()
                Dim Info As New ParcelasRelacionadasInfo
                ' Only the key is copied into a fresh info object for the lookup.
                Info.ID_prp = objParcelasRelacionadasInfo.ID_prp
                Me.FindByPrimaryKey(Info)
                ' EOF after the lookup means the row was not among the loaded ones, and the view
                ' is left alone.
                If Me.DefaultView.EOF = False Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row the
                    ' lookup landed on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restored whether or not a row was found, as long as rows were loaded.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new ParcelasRelacionadasInfo through the typed getters. The
    ''' result is a separate object, so changing it does not touch the row until it is passed back
    ''' to AddNew or Alter.
    ''' </summary>
    Public Function GetInfoData() As ParcelasRelacionadasInfo
        Dim StockInfo As New ParcelasRelacionadasInfo()
        ' The fields are copied only when neither EOF nor BOF is true, that is, when there is
        ' a current row. With no current row the info returns with default values and ID_prp
        ' is 0.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            StockInfo.ID_prp = Me.ID_prp
            StockInfo.IDrap_prp = Me.IDrap_prp
            StockInfo.Banco_prp = Me.Banco_prp
            StockInfo.SeuNumero_prp = Me.SeuNumero_prp
            StockInfo.Empresa_prp = Me.Empresa_prp
            StockInfo.Obra_prp = Me.Obra_prp
            StockInfo.NumVendProp_prp = Me.NumVendProp_prp
            StockInfo.NumParc_prp = Me.NumParc_prp
            StockInfo.NumParcGer_prp = Me.NumParcGer_prp
            StockInfo.TipoParc_prp = Me.TipoParc_prp
            StockInfo.TipoContrato_prp = Me.TipoContrato_prp
            StockInfo.TipoOperacao_prp = Me.TipoOperacao_prp
            StockInfo.Observacao_prp = Me.Observacao_prp

        End If
        Return StockInfo
    End Function

End Class
