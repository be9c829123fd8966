' Maps rows of the HistoricoProceSocial table onto a recordset-backed entity. Each column has a
' typed accessor and a text accessor, and the entity has load, insert, update and delete commands,
' conversions to and from info objects, and builders for filter, aggregate and join conditions.
' Every column read or write goes through the base GetField with a slot from this instance's
' MyFields holder. Database writes are driven by CreateParameters, whose fixed order shapes both
' the insert text and the update text. The info methods validate first and then call the base
' class; Delete(info) also removes the matching loaded row between saving and restoring position
' and filter. Where, Aggregate and Joins are created on first read, and they keep what they
' registered on the entity's query until the matching reset or clear.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#Region " Data Object "
''' <summary>
''' Base entity for the HistoricoProceSocial table. Each column appears in several parallel
''' lists that must change together: the typed and s_ properties, Parameters, ColumnNames,
''' HistoricoProceSocialColumnNames, MyFields, the Where, Aggregate and Join clauses,
''' CreateParameters, and the info copy methods. A column missing from CreateParameters is left
''' out of both insert and update.
''' </summary>
Public MustInherit Class _HistoricoProceSocial
    Inherits SqlClientEntity

    ''' <summary>
    ''' One holder per entity instance. Its Field slots are passed to GetField together with the
    ''' column name on every typed read or write.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Stays Nothing until the Aggregate property is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Stays Nothing until the Joins property is first read, which is also when it is
    ''' registered with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region " Constructors "

    ''' <summary>
    ''' VB runs field initializers such as fields and the Nothing clause fields before this body.
    ''' Every instance therefore starts with its own empty MyFields holder and with no Where,
    ''' Aggregate or Joins object.
    ''' </summary>
    Public Sub New()
        ' The table name used as the query source. LoadAll uses it without brackets;
        ' LoadByPrimaryKey, the insert and the delete wrap it in brackets.
        Me.QuerySource = "HistoricoProceSocial"
    End Sub

#End Region

#Region " Standard Entity Overrides "
    ''' <summary>
    ''' Adds an empty row through the base class without setting any values. AddNew(info) fills
    ''' the columns.
    ''' </summary>
    Public Overrides Sub AddNew()

        ' AddNew(info) calls MyBase.AddNew directly instead of this override. A subclass that
        ' overrides AddNew therefore changes the plain call only, not the row-adding step inside
        ' AddNew(info).
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters, so parametros stays
    ''' Nothing. Returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' The statement has no WHERE, so there is nothing to bind and no declaration block is
        ' built, unlike in LoadByPrimaryKey.
        Dim parametros As ListDictionary = Nothing
        ' The text becomes SELECT * FROM HistoricoProceSocial with no filter, so the number of
        ' rows loaded equals the number of rows in the table.
        Dim sqlAccess As String = "SELECT * FROM " & Me.QuerySource

        ' adCmdText makes ADO run the string as SQL text rather than look it up as a table or
        ' procedure name.
        Return Me.LoadFromSql(sqlAccess, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Loads at most one row: the one whose identity key equals Num_HProce. The key travels as
    ''' a parameter and is never spliced into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_HProce As Integer) As Boolean


        ' A fresh dictionary on each call, so no parameter from an earlier load is carried into
        ' this one.
        Dim parametros As ListDictionary = New ListDictionary
        Dim sqlWhere As String = ""
        Dim sqlAccess As String = ""

        ' The dictionary pairs a fresh Int key parameter with the value to look for.
        parametros.Add(_HistoricoProceSocial.Parameters.Num_HProce, Num_HProce)

        ' The declaration text built from parametros goes first, ahead of the SELECT.
        sqlAccess = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty at this point, so this line ends with the WHERE keyword. The
        ' key condition is appended in the LoadFromSql call below.
        sqlAccess += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere

        ' The condition comes from the base class. It has to refer to the same key parameter
        ' that was added to parametros above.
        sqlWhere = MyBase.GetWherePrimaryKey()

        ' The final text is the parameter declarations, then SELECT ... WHERE, then the key
        ' condition.
        Return Me.LoadFromSql(sqlAccess & sqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

#End Region

#Region " Static Methods "

    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and reused for the life of the entity.
    ''' </summary>
    Private myMetadata As HistoricoProceSocialColumnNames

    ''' <summary>
    ''' COM-facing copy of the column names. COM clients cannot read the Const fields of
    ''' ColumnNames, so they get instance properties that return the same strings.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoProceSocialColumnNames

        If (Me.myMetadata Is Nothing) Then
            Me.myMetadata = New HistoricoProceSocialColumnNames
        End If

        Return Me.myMetadata

    End Function

#End Region

#Region " Columns "

    ''' <summary>
    ''' Identity primary key, Int. The insert leaves it out of the column list and reads it back
    ''' through SCOPE_IDENTITY.
    ''' </summary>
    Public Overridable Property Num_HProce As Integer
        Get
            ' Reads from whichever row is current. After Item, a key search or a load moves the
            ' cursor, this returns the key of the row the cursor now sits on.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_HProce, "Num_HProce"))
        End Get

        Set(ByVal Value As Integer)
            ' A value set here changes only the in-memory row. GetInsertCommand leaves this column
            ' out of its column list, so the value is not inserted as data.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_HProce, "Num_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' Int column. AddNew(info) copies it without a null check, and ValidaDadosNotNull does not
    ''' require it.
    ''' </summary>
    Public Overridable Property Numero_HProce As Integer
        Get
            ' The read goes through GetField with this instance's own slot, so two entity
            ' instances never share field state.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Numero_HProce, "Numero_HProce"))
        End Get

        Set(ByVal Value As Integer)
            ' AddNew(info) writes this without any IsColumnNull test, so a row filled that way
            ' takes whatever Numero_HProce value the info object holds.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Numero_HProce, "Numero_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(1) column. Required: ValidaDadosNotNull rejects an info object whose value is
    ''' Nothing.
    ''' </summary>
    Public Overridable Property TipoProc_HProce As String
        Get
            ' One-character column. Parameters.TipoProc_HProce declares size 1 for the insert, the
            ' update and every filter or join built on this column.
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoProc_HProce, "TipoProc_HProce"))
        End Get

        Set(ByVal Value As String)
            ' When reached from AddNew(info), validation has already rejected Nothing, so this
            ' setter gets a string there, which may be empty.
            MyBase.SetString(MyBase.GetField(Me.fields.TipoProc_HProce, "TipoProc_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(20) column, required in the same way as TipoProc_HProce.
    ''' </summary>
    Public Overridable Property NumProc_HProce As String
        Get
            ' The VarChar length of 20 lives in Parameters.NumProc_HProce, not in this property,
            ' so a size change is made there.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumProc_HProce, "NumProc_HProce"))
        End Get

        Set(ByVal Value As String)
            ' Reached from AddNew(info) only after the same Nothing check as TipoProc_HProce.
            MyBase.SetString(MyBase.GetField(Me.fields.NumProc_HProce, "NumProc_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' SmallInt column read as Short, so values run from -32768 to 32767. Copied without a null
    ''' check.
    ''' </summary>
    Public Overridable Property CodEmp_HProce As Short
        Get
            ' GetShort here and the SmallInt parameter in Parameters.CodEmp_HProce are the two
            ' halves of this column's type, kept in step by hand.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodEmp_HProce, "CodEmp_HProce"))
        End Get

        Set(ByVal Value As Short)
            ' A wider source value has to be narrowed to Short by the caller. VB raises an
            ' overflow when converting anything above 32767 or below -32768, before this setter
            ' runs.
            MyBase.SetShort(MyBase.GetField(Me.fields.CodEmp_HProce, "CodEmp_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(50) column. Nullable, and the info copies keep its null state.
    ''' </summary>
    Public Overridable Property Descricao_HProce As String
        Get
            ' On a null column this still goes through GetString. GetInfoData avoids that by
            ' testing IsColumnNull before it calls this getter.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_HProce, "Descricao_HProce"))
        End Get

        Set(ByVal Value As String)
            ' AddNew(info) calls this only when the info object reports the column as not null;
            ' otherwise it calls SetColumnNull instead.
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_HProce, "Descricao_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(250) column, nullable.
    ''' </summary>
    Public Overridable Property Obs_HProce As String
        Get
            ' The parameter is sized 250, the largest text column in this table.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_HProce, "Obs_HProce"))
        End Get

        Set(ByVal Value As String)
            ' AddNew(info) handles nulls here the same way as for Descricao_HProce.
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_HProce, "Obs_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' DateTime column, required. A value equal to the CDate midnight value fails
    ''' ValidaDadosNotNull.
    ''' </summary>
    Public Overridable Property DataIniValidade_HProce As DateTime
        Get
            ' DateTime has no Nothing, so this property cannot report a null column.
            ' s_DataIniValidade_HProce reports it as "".
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataIniValidade_HProce, "DataIniValidade_HProce"))
        End Get

        Set(ByVal Value As DateTime)
            ' This setter cannot write null. The s_DataIniValidade_HProce setter with "" or a
            ' SetColumnNull call is the way this class stores a null date.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataIniValidade_HProce, "DataIniValidade_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' DateTime column, nullable.
    ''' </summary>
    Public Overridable Property DataFimValidade_HProce As DateTime
        Get
            ' GetInfoData reads this only when IsColumnNull is False, so for a null end date the
            ' info object keeps its own initial value.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataFimValidade_HProce, "DataFimValidade_HProce"))
        End Get

        Set(ByVal Value As DateTime)
            ' AddNew(info) writes this only when the info's column is not null, so a missing end
            ' date stays null in the row.
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataFimValidade_HProce, "DataFimValidade_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(2) column, nullable.
    ''' </summary>
    Public Overridable Property IdVara_HProce As String
        Get
            ' Two-character column. Parameters.IdVara_HProce declares the size 2 that the insert,
            ' update and filters bind.
            Return MyBase.GetString(MyBase.GetField(Me.fields.IdVara_HProce, "IdVara_HProce"))
        End Get

        Set(ByVal Value As String)
            ' AddNew(info) calls this only when the info's IdVara_HProce is not null.
            MyBase.SetString(MyBase.GetField(Me.fields.IdVara_HProce, "IdVara_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' TinyInt column read as Byte, range 0 to 255. Nullable.
    ''' </summary>
    Public Overridable Property IndAutoria_HProce As Byte
        Get
            ' GetByte returns the TinyInt as a Byte. A null column is visible only through
            ' s_IndAutoria_HProce, which returns "".
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IndAutoria_HProce, "IndAutoria_HProce"))
        End Get

        Set(ByVal Value As Byte)
            ' A Byte cannot hold a negative number, so the caller's conversion to Byte fails for
            ' negative or above-255 values before this setter is reached.
            MyBase.SetByte(MyBase.GetField(Me.fields.IndAutoria_HProce, "IndAutoria_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' Bit column read as Boolean. Copied without a null check, so an info object always
    ''' supplies True or False.
    ''' </summary>
    Public Overridable Property AtInat_HProce As Boolean
        Get
            ' GetBoolean maps the Bit column to True or False. Among the accessors here, only
            ' s_AtInat_HProce can show a null bit, as "".
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_HProce, "AtInat_HProce"))
        End Get

        Set(ByVal Value As Boolean)
            ' AddNew(info) writes this unconditionally, with none of the IsColumnNull tests used
            ' for the nullable columns.
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_HProce, "AtInat_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' TinyInt column read as Byte, range 0 to 255. Nullable.
    ''' </summary>
    Public Overridable Property Anexos_HProce As Byte
        Get
            ' TinyInt like IndAutoria_HProce. GetInfoData copies it only when the column is not
            ' null.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_HProce, "Anexos_HProce"))
        End Get

        Set(ByVal Value As Byte)
            ' AddNew(info) uses the info's IsColumnNull to choose between this setter and
            ' SetColumnNull.
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_HProce, "Anexos_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' TinyInt column read as Byte, range 0 to 255. Nullable.
    ''' </summary>
    Public Overridable Property IndMateriaProc_HProce As Byte
        Get
            ' The third TinyInt column, with the same Byte range and null handling as
            ' Anexos_HProce.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.IndMateriaProc_HProce, "IndMateriaProc_HProce"))
        End Get

        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.IndMateriaProc_HProce, "IndMateriaProc_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(5) column, nullable.
    ''' </summary>
    Public Overridable Property NacaoVara_HProce As String
        Get
            ' The parameter is sized 5, the same size as UfVara_HProce.
            Return MyBase.GetString(MyBase.GetField(Me.fields.NacaoVara_HProce, "NacaoVara_HProce"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NacaoVara_HProce, "NacaoVara_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(5) column, nullable.
    ''' </summary>
    Public Overridable Property UfVara_HProce As String
        Get
            ' Same size and null handling as NacaoVara_HProce.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UfVara_HProce, "UfVara_HProce"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UfVara_HProce, "UfVara_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' Int column, nullable.
    ''' </summary>
    Public Overridable Property NumCidVara_HProce As Integer
        Get
            ' Int column read as Integer. Unlike Numero_HProce, AddNew(info) and GetInfoData treat
            ' it as nullable.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCidVara_HProce, "NumCidVara_HProce"))
        End Get

        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCidVara_HProce, "NumCidVara_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' DateTime column, required in the same way as DataIniValidade_HProce.
    ''' </summary>
    Public Overridable Property DataAlt_HProce As DateTime
        Get
            ' Required date. ValidaDadosNotNull rejects the CDate midnight value here, so a row
            ' written through AddNew(info) holds some other DateTime.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_HProce, "DataAlt_HProce"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_HProce, "DataAlt_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' VarChar(8) column, required. Only Nothing fails validation; an empty string passes.
    ''' </summary>
    Public Overridable Property UsrAlt_HProce As String
        Get
            ' The parameter is sized 8. Validation only rejects Nothing, so an empty string from
            ' an info object reaches this setter.
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_HProce, "UsrAlt_HProce"))
        End Get

        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_HProce, "UsrAlt_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' BigInt column read as Long. Nullable.
    ''' </summary>
    Public Overridable Property CodEvento_HProce As Long
        Get
            ' GetLong returns the BigInt as a Long. This is the only 64-bit column in the table.
            Return MyBase.GetLong(MyBase.GetField(Me.fields.CodEvento_HProce, "CodEvento_HProce"))
        End Get

        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.CodEvento_HProce, "CodEvento_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' DateTime column, required in the same way as DataIniValidade_HProce.
    ''' </summary>
    Public Overridable Property DataInicio_HProce As DateTime
        Get
            ' The third required date, checked by the same midnight comparison as
            ' DataIniValidade_HProce and DataAlt_HProce.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataInicio_HProce, "DataInicio_HProce"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataInicio_HProce, "DataInicio_HProce"), Value)
        End Set

    End Property

    ''' <summary>
    ''' DateTime column, nullable.
    ''' </summary>
    Public Overridable Property DataTermino_HProce As DateTime
        Get
            ' Optional end date. AddNew(info) and GetInfoData copy it only when it is not null.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataTermino_HProce, "DataTermino_HProce"))
        End Get

        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataTermino_HProce, "DataTermino_HProce"), Value)
        End Set

    End Property


#Region "String Properties"

    ''' <summary>
    ''' Text view of the key column. A null column reads as an empty string, and writing an
    ''' empty string stores null instead of parsing it. For example, assigning "" and reading
    ''' back gives "", the same as a row whose key was never set.
    ''' </summary>
    Public Overridable Property s_Num_HProce As String
        Get
            ' Null is tested by column name through IsColumnNull, not through the typed getter,
            ' because an Integer cannot hold null.
            If Me.IsColumnNull("Num_HProce") Then
                Return String.Empty
            Else
                ' GetIntegerAsString reads through the same MyFields slot that the typed
                ' Num_HProce property uses.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_HProce, "Num_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, comparing strings with = treats Nothing as equal to an empty string. So
            ' assigning either "" or Nothing stores null. Any other text is converted by
            ' SetIntegerAsString and then written through the typed setter.
            If String.Empty = Value Then
                ' Nulling the key changes only the in-memory row. The insert does not send this
                ' column as data.
                MyBase.SetColumnNull("Num_HProce")
            Else
                ' SetIntegerAsString converts the text, and its Integer result is assigned through
                ' the typed setter, the same path as a direct assignment to Num_HProce.
                Me.Num_HProce = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same null-as-empty rule as s_Num_HProce. Non-empty text is converted by
    ''' SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Numero_HProce As String
        Get
            ' Example: a loaded row whose Numero_HProce is null reads "" here, while the typed
            ' Numero_HProce property still goes through GetInteger.
            If Me.IsColumnNull("Numero_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Numero_HProce, "Numero_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Numero_HProce")
            Else
                ' Only non-empty text reaches SetIntegerAsString. The empty case returned to null
                ' above.
                Me.Numero_HProce = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' For a string column, an empty string cannot be stored through this property. "" becomes
    ''' null, and null reads back as "", so the two cannot be told apart here.
    ''' </summary>
    Public Overridable Property s_TipoProc_HProce As String
        Get
            ' Example: a null TipoProc_HProce reads as "". A stored one-character value is read
            ' back through GetStringAsString.
            If Me.IsColumnNull("TipoProc_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoProc_HProce, "TipoProc_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Because "" maps to null, assigning "" here leaves this required column null in the
            ' row. ValidaDadosNotNull never sees that, since it only checks info objects.
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoProc_HProce")
            Else
                ' The text passes through SetStringAsString and then the typed setter, so both
                ' accessors write the same field slot.
                Me.TipoProc_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Same rule as s_TipoProc_HProce: "" and Nothing both store null.
    ''' </summary>
    Public Overridable Property s_NumProc_HProce As String
        Get
            If Me.IsColumnNull("NumProc_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumProc_HProce, "NumProc_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Example: assigning "12345" stores that text; assigning "" afterwards sets the column
            ' to null, and reading then gives "".
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_HProce")
            Else
                Me.NumProc_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-empty text is converted by SetShortAsString before the SmallInt setter. "" and
    ''' Nothing store null.
    ''' </summary>
    Public Overridable Property s_CodEmp_HProce As String
        Get
            If Me.IsColumnNull("CodEmp_HProce") Then
                Return String.Empty
            Else
                ' GetShortAsString formats the SmallInt value through the same slot as the typed
                ' CodEmp_HProce property.
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodEmp_HProce, "CodEmp_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEmp_HProce")
            Else
                ' SetShortAsString produces the Short the typed setter needs. Text for a number
                ' outside the SmallInt range cannot become a Short.
                Me.CodEmp_HProce = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null, so an empty description cannot be saved through this
    ''' property.
    ''' </summary>
    Public Overridable Property s_Descricao_HProce As String
        Get
            If Me.IsColumnNull("Descricao_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_HProce, "Descricao_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' AddNew(info) passes an info object's empty string to the typed setter. This accessor
            ' turns "" into null instead, so the two paths treat an empty description differently.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Descricao_HProce")
            Else
                Me.Descricao_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null, as in the other string columns.
    ''' </summary>
    Public Overridable Property s_Obs_HProce As String
        Get
            If Me.IsColumnNull("Obs_HProce") Then
                Return String.Empty
            Else
                ' Reads the same way as s_Descricao_HProce, apart from the column name and field
                ' slot.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_HProce, "Obs_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obs_HProce")
            Else
                Me.Obs_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-empty text is converted by SetDateTimeAsString. "" stores null, which
    ''' ValidaDadosNotNull does not see, because it checks info objects.
    ''' </summary>
    Public Overridable Property s_DataIniValidade_HProce As String
        Get
            ' A null required date reads as "". This is how a caller can tell it apart from the
            ' DateTime the typed getter would return.
            If Me.IsColumnNull("DataIniValidade_HProce") Then
                Return String.Empty
            Else
                ' The text format of the date is produced by GetDateTimeAsString, not by this
                ' property.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataIniValidade_HProce, "DataIniValidade_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataIniValidade_HProce")
            Else
                ' SetDateTimeAsString parses the text, and its DateTime result goes through the
                ' typed setter.
                Me.DataIniValidade_HProce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_DataFimValidade_HProce As String
        Get
            If Me.IsColumnNull("DataFimValidade_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataFimValidade_HProce, "DataFimValidade_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning "" is how this class clears an end date, because the typed
            ' DataFimValidade_HProce setter cannot write null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataFimValidade_HProce")
            Else
                Me.DataFimValidade_HProce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null.
    ''' </summary>
    Public Overridable Property s_IdVara_HProce As String
        Get
            If Me.IsColumnNull("IdVara_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.IdVara_HProce, "IdVara_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Two-character column. Through this accessor an empty identifier can only be stored
            ' as null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("IdVara_HProce")
            Else
                Me.IdVara_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text is converted by SetByteAsString into the 0 to 255 range of TinyInt. "" stores null.
    ''' </summary>
    Public Overridable Property s_IndAutoria_HProce As String
        Get
            If Me.IsColumnNull("IndAutoria_HProce") Then
                Return String.Empty
            Else
                ' GetByteAsString formats the TinyInt value; a null column never reaches it.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndAutoria_HProce, "IndAutoria_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndAutoria_HProce")
            Else
                ' SetByteAsString produces the Byte. Text for a number above 255 or below 0 cannot
                ' become a Byte.
                Me.IndAutoria_HProce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Non-empty text is converted by SetBooleanAsString. An empty string sets the bit column
    ''' to null, not to False.
    ''' </summary>
    Public Overridable Property s_AtInat_HProce As String
        Get
            If Me.IsColumnNull("AtInat_HProce") Then
                Return String.Empty
            Else
                ' A null bit reads as "", and a non-null bit is turned into text by
                ' GetBooleanAsString.
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_HProce, "AtInat_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AtInat_HProce")
            Else
                ' SetBooleanAsString turns the text into the Boolean that the Bit setter takes.
                Me.AtInat_HProce = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text is converted by SetByteAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_Anexos_HProce As String
        Get
            If Me.IsColumnNull("Anexos_HProce") Then
                Return String.Empty
            Else
                ' Same Byte-to-text path as s_IndAutoria_HProce.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_HProce, "Anexos_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Anexos_HProce")
            Else
                Me.Anexos_HProce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text is converted by SetByteAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_IndMateriaProc_HProce As String
        Get
            If Me.IsColumnNull("IndMateriaProc_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.IndMateriaProc_HProce, "IndMateriaProc_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Example: after assigning "", IsColumnNull("IndMateriaProc_HProce") reports the
            ' column as null, and this getter returns "".
            If String.Empty = Value Then
                MyBase.SetColumnNull("IndMateriaProc_HProce")
            Else
                Me.IndMateriaProc_HProce = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null.
    ''' </summary>
    Public Overridable Property s_NacaoVara_HProce As String
        Get
            If Me.IsColumnNull("NacaoVara_HProce") Then
                Return String.Empty
            Else
                ' The stored text is bound later with the size-5 parameter from
                ' Parameters.NacaoVara_HProce.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NacaoVara_HProce, "NacaoVara_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NacaoVara_HProce")
            Else
                Me.NacaoVara_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null.
    ''' </summary>
    Public Overridable Property s_UfVara_HProce As String
        Get
            If Me.IsColumnNull("UfVara_HProce") Then
                Return String.Empty
            Else
                ' Same text path as s_NacaoVara_HProce.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UfVara_HProce, "UfVara_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UfVara_HProce")
            Else
                Me.UfVara_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text is converted by SetIntegerAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_NumCidVara_HProce As String
        Get
            If Me.IsColumnNull("NumCidVara_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCidVara_HProce, "NumCidVara_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCidVara_HProce")
            Else
                ' Uses SetIntegerAsString, the same converter as the key and Numero_HProce.
                Me.NumCidVara_HProce = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_DataAlt_HProce As String
        Get
            If Me.IsColumnNull("DataAlt_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_HProce, "DataAlt_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigning "" sets this required date to null in the row. Only writes through info
            ' objects are validated.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_HProce")
            Else
                Me.DataAlt_HProce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' "" and Nothing store null.
    ''' </summary>
    Public Overridable Property s_UsrAlt_HProce As String
        Get
            If Me.IsColumnNull("UsrAlt_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_HProce, "UsrAlt_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An 8-character column. Assigning "" here stores null, while ValidaDadosNotNull
            ' accepts "" on an info object.
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_HProce")
            Else
                Me.UsrAlt_HProce = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Text is converted by SetLongAsString for the BigInt column. "" stores null.
    ''' </summary>
    Public Overridable Property s_CodEvento_HProce As String
        Get
            If Me.IsColumnNull("CodEvento_HProce") Then
                Return String.Empty
            Else
                ' GetLongAsString formats the full 64-bit value.
                Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.CodEvento_HProce, "CodEvento_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEvento_HProce")
            Else
                ' SetLongAsString returns a Long, so the whole BigInt range can be set through
                ' text.
                Me.CodEvento_HProce = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_DataInicio_HProce As String
        Get
            If Me.IsColumnNull("DataInicio_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataInicio_HProce, "DataInicio_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_HProce")
            Else
                ' Same date conversion as the other s_Data properties.
                Me.DataInicio_HProce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. "" stores null.
    ''' </summary>
    Public Overridable Property s_DataTermino_HProce As String
        Get
            If Me.IsColumnNull("DataTermino_HProce") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataTermino_HProce, "DataTermino_HProce"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_HProce")
            Else
                ' Example: assigning "" after a date was set returns the column to null.
                ' GetInfoData then leaves DataTermino_HProce at the info's initial value.
                Me.DataTermino_HProce = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

#End Region

#End Region

#Region " Where Clause "

    ''' <summary>
    ''' One WhereClause per entity, created on first read. The same instance is returned
    ''' afterwards, so its cached conditions last until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Passing Me lets the clause reach this entity's Query and QuerySource when it
            ' registers conditions.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

#End Region

#Region " Aggregate Clause "

    ''' <summary>
    ''' One AggregateClause per entity, created on first read and then reused.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where. The clause keeps Me so that aggregates are registered on
            ' this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Builds the INSERT for the current row. The column list and the '?' placeholders come
    ''' from CreateParameters minus the key, kept in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' A new command on each call, so parameters appended for one insert do not build up in the
        ' next.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' strInsert collects the bracketed column names and strValues one '?' per column. Both
        ' grow in the same loop iteration, so their counts match.
        Dim strInsert As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

        ' As text, the INSERT and the SELECT that follows it run as one batch in a single command.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters have to be in place before the loop, because the loop builds the column
        ' list from them.
        CreateParameters(cmd)

        ' The order of this loop decides which parameter fills which placeholder. It must
        ' follow the order of cmd.Parameters.
        For Each param As UAUADODB.Parameter In cmd.Parameters

            ' The identity key is skipped because SQL Server assigns it, so it cannot appear
            ' in the column list. Its parameter still sits in cmd.Parameters, as the last one.
            If param.Name <> Parameters.Num_HProce.Name Then

                ' Brackets quote each column name for SQL Server.
                strInsert.Append("[")
                ' Parameter names carry an @ prefix. Removing it gives the column name, so
                ' @Numero_HProce becomes [Numero_HProce].
                strInsert.Append(param.Name.Replace("@", ""))
                strInsert.Append("],")
                ' One placeholder per listed column, in the same position as that column's name in
                ' strInsert.
                strValues.Append("?,")
            End If

        Next

        Dim p As New UAUADODB.ParameterClass()
        ' The key parameter must be set to output before execution so that the value selected
        ' from SCOPE_IDENTITY comes back in it. SCOPE_IDENTITY returns the identity from this
        ' scope only, so identities created by triggers on the table are not picked up.
        cmd.Parameters(Parameters.Num_HProce.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each builder. Both builders
        ' always hold the 21 non-key columns, so Length is never 0 here. The resulting text
        ' has this shape: INSERT INTO [HistoricoProceSocial]
        ' ([Numero_HProce],...,[DataTermino_HProce]) VALUES (?,...,?) SELECT ? =
        ' SCOPE_IDENTITY(). That gives 21 value markers and one final marker, which matches
        ' the 22 parameters in order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY() " & " ", New Object() {Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?"})

        ' The command goes back with text, parameter order and directions set. No parameter value
        ' is set in this method.
        Return cmd

    End Function


    ''' <summary>
    ''' The update text comes from the base class and is built from the same parameter list,
    ''' with the key last as in the insert.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        ' A new command per call, as in the insert.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Same parameter list and order as the insert, with the key last. GetSQLUpdate receives it
        ' through cmd.Parameters.
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the delete affects the single row matching
    ''' Num_HProce.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As New System.Text.StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' A text command holding the parameter declarations followed by the DELETE.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' A freshly created key parameter, the only one this command carries.
        cmd.Parameters.Append(Parameters.Num_HProce)

        ' Declarations for the key parameter come first, followed by the DELETE text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE condition comes from the same base method that LoadByPrimaryKey uses.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Adds one parameter per column, in a fixed order that insert and update share. Num_HProce
    ''' must stay last. The insert binds it to the trailing SCOPE_IDENTITY marker, because ADO
    ''' matches '?' markers to parameters by position. If the key moved earlier, every value
    ''' after it would shift one column over.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Every read of a Parameters property calls CriaADODBAParameter again instead of
        ' returning a stored object. As a result, each command gets its own parameter objects.
        cmd.Parameters.Append(Parameters.Numero_HProce)
        ' TipoProc_HProce and the other text columns carry their VarChar sizes from the Parameters
        ' class.
        cmd.Parameters.Append(Parameters.TipoProc_HProce)
        cmd.Parameters.Append(Parameters.NumProc_HProce)
        cmd.Parameters.Append(Parameters.CodEmp_HProce)
        cmd.Parameters.Append(Parameters.Descricao_HProce)
        cmd.Parameters.Append(Parameters.Obs_HProce)
        ' Position 7 of 22. The required dates sit at positions 7, 17 and 20. Their order matters
        ' only because the insert's column list and placeholders are built from this same list.
        cmd.Parameters.Append(Parameters.DataIniValidade_HProce)
        cmd.Parameters.Append(Parameters.DataFimValidade_HProce)
        cmd.Parameters.Append(Parameters.IdVara_HProce)
        cmd.Parameters.Append(Parameters.IndAutoria_HProce)
        cmd.Parameters.Append(Parameters.AtInat_HProce)
        cmd.Parameters.Append(Parameters.Anexos_HProce)
        cmd.Parameters.Append(Parameters.IndMateriaProc_HProce)
        cmd.Parameters.Append(Parameters.NacaoVara_HProce)
        cmd.Parameters.Append(Parameters.UfVara_HProce)
        ' Position 16. Moving a line here moves that column in both the insert's column list and
        ' the update parameters at once.
        cmd.Parameters.Append(Parameters.NumCidVara_HProce)
        cmd.Parameters.Append(Parameters.DataAlt_HProce)
        cmd.Parameters.Append(Parameters.UsrAlt_HProce)
        cmd.Parameters.Append(Parameters.CodEvento_HProce)
        cmd.Parameters.Append(Parameters.DataInicio_HProce)
        ' Position 21, the last data column. Its '?' is the 21st inside VALUES, just before the
        ' SELECT marker that position 22 fills.
        cmd.Parameters.Append(Parameters.DataTermino_HProce)
        ' Kept last on purpose; see the note at the top of this method.
        cmd.Parameters.Append(Parameters.Num_HProce)

    End Sub

    ''' <summary>
    ''' Single-column primary key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A new array is built on every call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() {"Num_HProce"}

    End Function

    ''' <summary>
    ''' The key is also the identity column. This matches the column skipped in GetInsertCommand
    ''' and left uncopied by AddNew(info).
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String

        ' The same text as GetPrimaryKeyFields and ColumnNames.Num_HProce. The three are kept
        ' identical by hand.
        Return "Num_HProce"

    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward one row
    ''' at a time, so the cost grows with Index. An Index of 0 or below gives the first row. An
    ''' Index equal to or above RowCount steps RowCount - 1 times from the first row, which ends
    ''' on the last row. Example: with 5 rows, Item(2) makes two MoveNext calls and lands on the
    ''' third row; Item(9) makes four.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        ' An Index at or beyond the row count is stepped to the last row rather than rejected.
        If Index >= MyBase.RowCount Then
            ' Rewinding first means the step count is measured from the first row.
            MyBase.Rewind()
            ' Example: with RowCount 5, i runs from 0 to 3, which is four MoveNext calls. With
            ' RowCount 0, an Index of 0 lands here, the loop runs from 0 to -2 and does nothing,
            ' so an empty set is only rewound.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Negative indexes also land here, so Item(-3) behaves like Item(0).
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' With Index - 1 as the upper bound and a loop starting at 0, there are exactly Index
            ' steps.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Created once. SetJoins registers it with the query only on this first access, and later
    ''' reads return the same registered list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Only this property assigns the private _joins field, and it does so once, so
                ' SetJoins is called at most once per entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region " Info Methods "

    ''' <summary>
    ''' The validation run by AddNew, Insert and Alter before any row is touched. Throw with no
    ''' operand rethrows the same exception and keeps its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo)
        ' Any check added inside this Try reaches AddNew, Insert and Alter at once, since all
        ' three call this method first.
        Try
            ValidaDadosNotNull(objHistoricoProceSocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_HProce As Integer)
    End Sub

    ''' <summary>
    ''' Collects every missing required field before throwing, so a single exception lists them
    ''' all, each followed by a comma. Example: if TipoProc and DataAlt are both unset, the text
    ''' is TipoProc_HProce,DataAlt_HProce,.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo)
        ' Starts empty. Each missing field appends its name and a comma, so an empty string at the
        ' end means nothing was missing.
        Dim strCampos As String = ""
        Try
            ' For text fields only Nothing fails; an empty string passes this check.
            If objHistoricoProceSocialInfo.TipoProc_HProce Is Nothing Then
                strCampos += "TipoProc_HProce,"
            End If
            If objHistoricoProceSocialInfo.NumProc_HProce Is Nothing Then
                strCampos += "NumProc_HProce,"
            End If
            ' A DateTime cannot be Nothing, so an unset date is recognised by comparing it
            ' with the midnight value returned by CDate.
            If objHistoricoProceSocialInfo.DataIniValidade_HProce = CDate("#12:00:00 AM#") Then
                strCampos += "DataIniValidade_HProce,"
            End If
            If objHistoricoProceSocialInfo.DataAlt_HProce = CDate("#12:00:00 AM#") Then
                strCampos += "DataAlt_HProce,"
            End If
            If objHistoricoProceSocialInfo.UsrAlt_HProce Is Nothing Then
                strCampos += "UsrAlt_HProce,"
            End If
            If objHistoricoProceSocialInfo.DataInicio_HProce = CDate("#12:00:00 AM#") Then
                strCampos += "DataInicio_HProce,"
            End If
            ' No exception is thrown when every required field is present.
            If strCampos <> "" Then
                ' The message argument is an empty string, and the comma-separated field list goes
                ' in the second argument.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes the info object into a row: a loaded row with the same key if there is one,
    ''' otherwise a new row. Validation runs first, so a failure leaves the recordset untouched.
    ''' Num_HProce is never copied, because it is the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo)
        Try
            ' The validation reads properties of the info object, so a Nothing argument fails
            ' there, before any row is added or searched for.
            ValidaDados(objHistoricoProceSocialInfo)
            ' When rows are loaded, the row with the info's key is searched for. If it is
            ' found, it becomes the current row and is overwritten below rather than
            ' duplicated.
            If MyBase.RowCount <> 0 Then
                ' The search gets the caller's info object itself, whereas Delete(info) passes a
                ' separate object that carries only the key.
                MyBase.FindByPrimaryKey(objHistoricoProceSocialInfo)
                ' EOF after the search means there was no match, so a new row is added.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded, a new row is always added and no duplicate check is
                ' made.
                MyBase.AddNew()
            End If
            ' These columns are copied without a null check: Numero, TipoProc, NumProc,
            ' CodEmp, DataIniValidade, AtInat, DataAlt, UsrAlt and DataInicio.
            Me.Numero_HProce = objHistoricoProceSocialInfo.Numero_HProce
            ' TipoProc_HProce and NumProc_HProce were checked against Nothing by the validation
            ' above.
            Me.TipoProc_HProce = objHistoricoProceSocialInfo.TipoProc_HProce
            Me.NumProc_HProce = objHistoricoProceSocialInfo.NumProc_HProce
            Me.CodEmp_HProce = objHistoricoProceSocialInfo.CodEmp_HProce
            ' For nullable columns, a null in the info object is carried over as a null column
            ' instead of as the info's default value.
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().Descricao_HProce) Then
                ' The column name comes from the info's ColumnNames() and is passed to this
                ' entity's SetColumnNull, so both classes must use the same column text.
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().Descricao_HProce)
            Else
                Me.Descricao_HProce = objHistoricoProceSocialInfo.Descricao_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().Obs_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().Obs_HProce)
            Else
                Me.Obs_HProce = objHistoricoProceSocialInfo.Obs_HProce
            End If
            ' Required date copied straight across. Validation has already rejected the midnight
            ' value for it.
            Me.DataIniValidade_HProce = objHistoricoProceSocialInfo.DataIniValidade_HProce
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().DataFimValidade_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().DataFimValidade_HProce)
            Else
                Me.DataFimValidade_HProce = objHistoricoProceSocialInfo.DataFimValidade_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().IdVara_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().IdVara_HProce)
            Else
                Me.IdVara_HProce = objHistoricoProceSocialInfo.IdVara_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().IndAutoria_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().IndAutoria_HProce)
            Else
                Me.IndAutoria_HProce = objHistoricoProceSocialInfo.IndAutoria_HProce
            End If
            ' Copied straight across like the required columns, even though ValidaDadosNotNull
            ' does not check it.
            Me.AtInat_HProce = objHistoricoProceSocialInfo.AtInat_HProce
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().Anexos_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().Anexos_HProce)
            Else
                Me.Anexos_HProce = objHistoricoProceSocialInfo.Anexos_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().IndMateriaProc_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().IndMateriaProc_HProce)
            Else
                Me.IndMateriaProc_HProce = objHistoricoProceSocialInfo.IndMateriaProc_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().NacaoVara_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().NacaoVara_HProce)
            Else
                Me.NacaoVara_HProce = objHistoricoProceSocialInfo.NacaoVara_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().UfVara_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().UfVara_HProce)
            Else
                Me.UfVara_HProce = objHistoricoProceSocialInfo.UfVara_HProce
            End If
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().NumCidVara_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().NumCidVara_HProce)
            Else
                Me.NumCidVara_HProce = objHistoricoProceSocialInfo.NumCidVara_HProce
            End If
            ' DataAlt_HProce and UsrAlt_HProce both passed validation, so neither arrives as the
            ' midnight value or Nothing.
            Me.DataAlt_HProce = objHistoricoProceSocialInfo.DataAlt_HProce
            Me.UsrAlt_HProce = objHistoricoProceSocialInfo.UsrAlt_HProce
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().CodEvento_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().CodEvento_HProce)
            Else
                Me.CodEvento_HProce = objHistoricoProceSocialInfo.CodEvento_HProce
            End If
            ' Last required date, copied without a test after validation passed.
            Me.DataInicio_HProce = objHistoricoProceSocialInfo.DataInicio_HProce
            If objHistoricoProceSocialInfo.IsColumnNull(objHistoricoProceSocialInfo.ColumnNames().DataTermino_HProce) Then
                MyBase.SetColumnNull(objHistoricoProceSocialInfo.ColumnNames().DataTermino_HProce)
            Else
                Me.DataTermino_HProce = objHistoricoProceSocialInfo.DataTermino_HProce
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then lets the base class insert. The returned key is read from the info
    ''' object after MyBase.Insert, so it is whatever value that call leaves in Num_HProce.
    ''' </summary>
    Public Overloads Function Insert(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo) As Integer
        Try
            ValidaDados(objHistoricoProceSocialInfo)
            ' Validation has passed at this point, so a failed check never reaches this database
            ' call.
            MyBase.Insert(objHistoricoProceSocialInfo)
            ' Example: if MyBase.Insert leaves 57 in the info's Num_HProce, Insert returns 57. If
            ' it leaves the field unchanged, the caller gets back the key the info already held.
            Return objHistoricoProceSocialInfo.Num_HProce
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert. Required fields must be present even when they are
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo)
        Try
            ValidaDados(objHistoricoProceSocialInfo)
            ' An info object missing a required field throws ExceptionValoresInvalidos before
            ' MyBase.Alter is reached.
            MyBase.Alter(objHistoricoProceSocialInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the key and hands it to the overload below. The
    ''' delete command binds nothing but the key parameter, so the other fields can stay at
    ''' their defaults.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_HProce As Integer)
        Try
            ValidaDELETE(Num_HProce)
            ' Only the key is set on this object; its other fields stay at the info class's
            ' initial values.
            Dim objInfo As New HistoricoProceSocialInfo
            objInfo.Num_HProce = Num_HProce
            ' Calls the info overload, which also removes the row from this entity's loaded rows.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' First deletes through the base class. Then it removes the same row from the rows already
    ''' loaded in this entity, so the in-memory set matches.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistoricoProceSocialInfo As HistoricoProceSocialInfo)
        Dim objHistoricoProceSocial As New HistoricoProceSocial
        Try
            ValidaDELETE(objHistoricoProceSocialInfo.Num_HProce)
            ' The database delete runs before the in-memory removal. If it throws, the loaded rows
            ' are left as they were.
            MyBase.Delete(objHistoricoProceSocialInfo)
            ' If no rows are loaded, there is nothing to remove locally.
            If MyBase.RowCount <> 0 Then
                ' The key search below moves the current row. This call and
                ' RestaurarPosicaoFiltro must stay paired around it, and both run only when
                ' rows are loaded.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a separate info object that carries only the key.
                Dim objInfo As New HistoricoProceSocialInfo
                objInfo.Num_HProce = objHistoricoProceSocialInfo.Num_HProce
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF means the row was not among the loaded ones. In that case only the
                ' restore step runs.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' adAffectCurrent limits the recordset delete to the row that the key search
                    ' left current.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Affects the current row only, which is the row just removed.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when EOF or BOF is
    ''' true, which in ADO means the recordset has no current row. In that case the info object
    ''' is returned with its default values.
    ''' </summary>
    Public Function GetInfoData() As HistoricoProceSocialInfo
        ' A fresh info object on each call, so later changes to it do not touch the recordset.
        Dim objInfo As New HistoricoProceSocialInfo
        ' AndAlso skips the BOF test when EOF is already True. Both tests read DefaultView cast to
        ' RecordsetClass.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' The key is copied here, unlike in AddNew(info).
            objInfo.Num_HProce = Me.Num_HProce
            ' Numero_HProce, TipoProc_HProce, NumProc_HProce and CodEmp_HProce are copied with no
            ' IsColumnNull test, mirroring AddNew(info).
            objInfo.Numero_HProce = Me.Numero_HProce
            objInfo.TipoProc_HProce = Me.TipoProc_HProce
            objInfo.NumProc_HProce = Me.NumProc_HProce
            objInfo.CodEmp_HProce = Me.CodEmp_HProce
            ' For a null column, the info field keeps its initial value.
            If Not MyBase.IsColumnNull("Descricao_HProce") Then
                objInfo.Descricao_HProce = Me.Descricao_HProce
            End If
            If Not MyBase.IsColumnNull("Obs_HProce") Then
                objInfo.Obs_HProce = Me.Obs_HProce
            End If
            objInfo.DataIniValidade_HProce = Me.DataIniValidade_HProce
            If Not MyBase.IsColumnNull("DataFimValidade_HProce") Then
                objInfo.DataFimValidade_HProce = Me.DataFimValidade_HProce
            End If
            If Not MyBase.IsColumnNull("IdVara_HProce") Then
                objInfo.IdVara_HProce = Me.IdVara_HProce
            End If
            If Not MyBase.IsColumnNull("IndAutoria_HProce") Then
                objInfo.IndAutoria_HProce = Me.IndAutoria_HProce
            End If
            objInfo.AtInat_HProce = Me.AtInat_HProce
            If Not MyBase.IsColumnNull("Anexos_HProce") Then
                objInfo.Anexos_HProce = Me.Anexos_HProce
            End If
            If Not MyBase.IsColumnNull("IndMateriaProc_HProce") Then
                objInfo.IndMateriaProc_HProce = Me.IndMateriaProc_HProce
            End If
            If Not MyBase.IsColumnNull("NacaoVara_HProce") Then
                objInfo.NacaoVara_HProce = Me.NacaoVara_HProce
            End If
            If Not MyBase.IsColumnNull("UfVara_HProce") Then
                objInfo.UfVara_HProce = Me.UfVara_HProce
            End If
            If Not MyBase.IsColumnNull("NumCidVara_HProce") Then
                objInfo.NumCidVara_HProce = Me.NumCidVara_HProce
            End If
            ' DataAlt_HProce and UsrAlt_HProce are copied unconditionally, which matches how
            ' AddNew(info) writes them.
            objInfo.DataAlt_HProce = Me.DataAlt_HProce
            objInfo.UsrAlt_HProce = Me.UsrAlt_HProce
            If Not MyBase.IsColumnNull("CodEvento_HProce") Then
                objInfo.CodEvento_HProce = Me.CodEvento_HProce
            End If
            objInfo.DataInicio_HProce = Me.DataInicio_HProce
            If Not MyBase.IsColumnNull("DataTermino_HProce") Then
                objInfo.DataTermino_HProce = Me.DataTermino_HProce
            End If
        End If
        ' On an empty recordset, or past either end, this is an info object with default values,
        ' not Nothing.
        Return objInfo
    End Function

#End Region

#Region "Properties Collection"

    ''' <summary>
    ''' Parameter factories, one per column. Names carry the @ prefix that GetInsertCommand
    ''' strips to form column names. Size is the VarChar length, and 0 is passed for fixed-size
    ''' types.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_HProce As UAUADODB.Parameter
            Get
                ' The key parameter. CreateParameters appends it last, and GetInsertCommand
                ' makes it an output parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_HProce", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_HProce As UAUADODB.Parameter
            Get
                ' Int with size 0. Numero_HProce filters, aggregates and join conditions are bound
                ' with a parameter created here.
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_HProce", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProc_HProce As UAUADODB.Parameter
            Get
                ' Size 1 matches the one-character column. The Where, Aggregate and Join builders
                ' get this same size, because they read this property.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProc_HProce", System.Data.SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_HProce As UAUADODB.Parameter
            Get
                ' Size 20. A filter value on NumProc_HProce is bound with this same size.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_HProce", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_HProce As UAUADODB.Parameter
            Get
                ' SmallInt, which the typed CodEmp_HProce property reads and writes as Short.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_HProce", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_HProce As UAUADODB.Parameter
            Get
                ' Size 50. This size is shared by the insert, the update and any condition on
                ' Descricao_HProce.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_HProce", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_HProce As UAUADODB.Parameter
            Get
                ' Size 250, the widest text parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_HProce", System.Data.SqlDbType.VarChar, 250)
            End Get
        End Property

        Public Shared ReadOnly Property DataIniValidade_HProce As UAUADODB.Parameter
            Get
                ' DateTime with size 0. The same type serves all five date columns.
                Return UAUADODBUtil.CriaADODBAParameter("@DataIniValidade_HProce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFimValidade_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFimValidade_HProce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IdVara_HProce As UAUADODB.Parameter
            Get
                ' Size 2, matching the two-character column.
                Return UAUADODBUtil.CriaADODBAParameter("@IdVara_HProce", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property IndAutoria_HProce As UAUADODB.Parameter
            Get
                ' TinyInt, which the typed property reads and writes as Byte.
                Return UAUADODBUtil.CriaADODBAParameter("@IndAutoria_HProce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_HProce As UAUADODB.Parameter
            Get
                ' Bit, which the typed property reads and writes as Boolean.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_HProce", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_HProce As UAUADODB.Parameter
            Get
                ' TinyInt, like IndAutoria_HProce and IndMateriaProc_HProce.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_HProce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndMateriaProc_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndMateriaProc_HProce", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NacaoVara_HProce As UAUADODB.Parameter
            Get
                ' Size 5, the same as UfVara_HProce.
                Return UAUADODBUtil.CriaADODBAParameter("@NacaoVara_HProce", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property UfVara_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfVara_HProce", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumCidVara_HProce As UAUADODB.Parameter
            Get
                ' Int, which the typed property reads and writes as Integer.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCidVara_HProce", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HProce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HProce As UAUADODB.Parameter
            Get
                ' Size 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HProce", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodEvento_HProce As UAUADODB.Parameter
            Get
                ' BigInt, the only 64-bit parameter, paired with Long in the typed property.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HProce", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HProce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_HProce As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HProce", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region

#Region " Properties.HistoricoProceSocial.ColumnNames "

    ''' <summary>
    ''' ComClass exposes these read-only properties to COM. Each returns the same text as the
    ''' Const of the same name in ColumnNames, and the two must stay identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class HistoricoProceSocialColumnNames

        Public ReadOnly Property Num_HProce As String
            Get
                ' Must equal ColumnNames.Num_HProce, which is also the text that
                ' GetPrimaryKeyFields and GetIdentityField return.
                Return "Num_HProce"
            End Get
        End Property

        Public ReadOnly Property Numero_HProce As String
            Get
                Return "Numero_HProce"
            End Get
        End Property

        Public ReadOnly Property TipoProc_HProce As String
            Get
                Return "TipoProc_HProce"
            End Get
        End Property

        Public ReadOnly Property NumProc_HProce As String
            Get
                Return "NumProc_HProce"
            End Get
        End Property

        Public ReadOnly Property CodEmp_HProce As String
            Get
                Return "CodEmp_HProce"
            End Get
        End Property

        Public ReadOnly Property Descricao_HProce As String
            Get
                ' AddNew(info) builds its SetColumnNull calls from an info object's ColumnNames(),
                ' so names such as this one have to match this table's column text exactly.
                Return "Descricao_HProce"
            End Get
        End Property

        Public ReadOnly Property Obs_HProce As String
            Get
                Return "Obs_HProce"
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_HProce As String
            Get
                Return "DataIniValidade_HProce"
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_HProce As String
            Get
                Return "DataFimValidade_HProce"
            End Get
        End Property

        Public ReadOnly Property IdVara_HProce As String
            Get
                Return "IdVara_HProce"
            End Get
        End Property

        Public ReadOnly Property IndAutoria_HProce As String
            Get
                Return "IndAutoria_HProce"
            End Get
        End Property

        Public ReadOnly Property AtInat_HProce As String
            Get
                Return "AtInat_HProce"
            End Get
        End Property

        Public ReadOnly Property Anexos_HProce As String
            Get
                Return "Anexos_HProce"
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_HProce As String
            Get
                Return "IndMateriaProc_HProce"
            End Get
        End Property

        Public ReadOnly Property NacaoVara_HProce As String
            Get
                Return "NacaoVara_HProce"
            End Get
        End Property

        Public ReadOnly Property UfVara_HProce As String
            Get
                Return "UfVara_HProce"
            End Get
        End Property

        Public ReadOnly Property NumCidVara_HProce As String
            Get
                Return "NumCidVara_HProce"
            End Get
        End Property

        Public ReadOnly Property DataAlt_HProce As String
            Get
                Return "DataAlt_HProce"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HProce As String
            Get
                Return "UsrAlt_HProce"
            End Get
        End Property

        Public ReadOnly Property CodEvento_HProce As String
            Get
                Return "CodEvento_HProce"
            End Get
        End Property

        Public ReadOnly Property DataInicio_HProce As String
            Get
                Return "DataInicio_HProce"
            End Get
        End Property

        Public ReadOnly Property DataTermino_HProce As String
            Get
                Return "DataTermino_HProce"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names for .NET callers, hidden from COM. The Where, Aggregate and
    ''' Join clauses use them as column keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' Same text as GetPrimaryKeyFields and GetIdentityField. VB compiles Const values into
        ''' their callers, so changing one requires rebuilding those callers.
        ''' </summary>
        Public Const Num_HProce As String = "Num_HProce"
        Public Const Numero_HProce As String = "Numero_HProce"
        Public Const TipoProc_HProce As String = "TipoProc_HProce"
        Public Const NumProc_HProce As String = "NumProc_HProce"
        Public Const CodEmp_HProce As String = "CodEmp_HProce"
        ''' <summary>
        ''' The join tear-offs look up and store conditions under this text, so it is also the key
        ''' in each JoinParameter map.
        ''' </summary>
        Public Const Descricao_HProce As String = "Descricao_HProce"
        Public Const Obs_HProce As String = "Obs_HProce"
        Public Const DataIniValidade_HProce As String = "DataIniValidade_HProce"
        Public Const DataFimValidade_HProce As String = "DataFimValidade_HProce"
        Public Const IdVara_HProce As String = "IdVara_HProce"
        Public Const IndAutoria_HProce As String = "IndAutoria_HProce"
        Public Const AtInat_HProce As String = "AtInat_HProce"
        Public Const Anexos_HProce As String = "Anexos_HProce"
        Public Const IndMateriaProc_HProce As String = "IndMateriaProc_HProce"
        Public Const NacaoVara_HProce As String = "NacaoVara_HProce"
        Public Const UfVara_HProce As String = "UfVara_HProce"
        Public Const NumCidVara_HProce As String = "NumCidVara_HProce"
        Public Const DataAlt_HProce As String = "DataAlt_HProce"
        Public Const UsrAlt_HProce As String = "UsrAlt_HProce"
        Public Const CodEvento_HProce As String = "CodEvento_HProce"
        Public Const DataInicio_HProce As String = "DataInicio_HProce"
        Public Const DataTermino_HProce As String = "DataTermino_HProce"
    End Class

#End Region

#Region "Fields "
    ''' <summary>
    ''' One ADO Field slot per column, private to this entity instance.
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Starts as Nothing. The slot is passed to GetField on every read and write of Num_HProce
        ''' and its s_ property.
        ''' </summary>
        Public Property Num_HProce As UAUADODB.Field

        Public Property Numero_HProce As UAUADODB.Field

        Public Property TipoProc_HProce As UAUADODB.Field

        Public Property NumProc_HProce As UAUADODB.Field

        Public Property CodEmp_HProce As UAUADODB.Field

        Public Property Descricao_HProce As UAUADODB.Field

        Public Property Obs_HProce As UAUADODB.Field

        ''' <summary>
        ''' Shared by DataIniValidade_HProce and s_DataIniValidade_HProce, which is why both
        ''' accessors see the same field.
        ''' </summary>
        Public Property DataIniValidade_HProce As UAUADODB.Field

        Public Property DataFimValidade_HProce As UAUADODB.Field

        Public Property IdVara_HProce As UAUADODB.Field

        Public Property IndAutoria_HProce As UAUADODB.Field

        Public Property AtInat_HProce As UAUADODB.Field

        Public Property Anexos_HProce As UAUADODB.Field

        Public Property IndMateriaProc_HProce As UAUADODB.Field

        Public Property NacaoVara_HProce As UAUADODB.Field

        Public Property UfVara_HProce As UAUADODB.Field

        Public Property NumCidVara_HProce As UAUADODB.Field

        Public Property DataAlt_HProce As UAUADODB.Field

        Public Property UsrAlt_HProce As UAUADODB.Field

        Public Property CodEvento_HProce As UAUADODB.Field

        Public Property DataInicio_HProce As UAUADODB.Field

        Public Property DataTermino_HProce As UAUADODB.Field

    End Class

#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Query filters by column. Each column property keeps the WhereParameter it first gets
    ''' from TearOff, so reading that property again adds nothing to the query. A TearOff
    ''' property adds a new condition on every read, which is the way to put a second condition
    ''' on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The clause uses the entity only for its Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One tear-off per clause, shared by the cached column properties and by callers
                ' who read TearOff directly.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holding the clause gives access to its private _entity, because a VB nested class
            ''' can read the private members of the class that contains it.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every read builds a new equality condition and registers it with the entity's
            ''' query under QuerySource. Its operand starts as Equal.
            ''' </summary>
            Public ReadOnly Property Num_HProce() As WhereParameter
                Get
                    ' Each read builds the condition from the column's Const name, a new Int
                    ' parameter from Parameters, and Equal as the starting operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HProce, Parameters.Num_HProce, WhereParameter.Operand.Equal)
                    ' Registering under QuerySource ties the condition to the table name set in
                    ' the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_HProce() As WhereParameter
                Get
                    ' Example: reading TearOff.Numero_HProce twice puts two separate conditions on
                    ' Numero_HProce into the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_HProce, Parameters.Numero_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_HProce() As WhereParameter
                Get
                    ' Bound with the VarChar(1) parameter from Parameters.TipoProc_HProce.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProc_HProce, Parameters.TipoProc_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_HProce, Parameters.NumProc_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HProce() As WhereParameter
                Get
                    ' Bound with a SmallInt parameter, matching the Short column type.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_HProce, Parameters.CodEmp_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_HProce, Parameters.Descricao_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_HProce, Parameters.Obs_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_HProce() As WhereParameter
                Get
                    ' Date filters are bound with a DateTime parameter created on this read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataIniValidade_HProce, Parameters.DataIniValidade_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFimValidade_HProce, Parameters.DataFimValidade_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdVara_HProce, Parameters.IdVara_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndAutoria_HProce, Parameters.IndAutoria_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_HProce() As WhereParameter
                Get
                    ' Bound with a Bit parameter.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_HProce, Parameters.AtInat_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_HProce, Parameters.Anexos_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IndMateriaProc_HProce, Parameters.IndMateriaProc_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NacaoVara_HProce, Parameters.NacaoVara_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UfVara_HProce, Parameters.UfVara_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCidVara_HProce, Parameters.NumCidVara_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HProce, Parameters.DataAlt_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HProce, Parameters.UsrAlt_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HProce() As WhereParameter
                Get
                    ' Bound with a BigInt parameter, the only 64-bit filter here.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvento_HProce, Parameters.CodEvento_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HProce, Parameters.DataInicio_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HProce() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_HProce, Parameters.DataTermino_HProce, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Cached: the first read registers a condition through TearOff. Later reads return
        ''' that same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_HProce() As WhereParameter
            Get
                ' Example: reading Where.Num_HProce three times registers one condition and
                ' returns the same object each time.
                If _Num_HProce_W Is Nothing Then
                    _Num_HProce_W = TearOff.Num_HProce
                End If
                Return _Num_HProce_W
            End Get
        End Property

        Public ReadOnly Property Numero_HProce() As WhereParameter
            Get
                If _Numero_HProce_W Is Nothing Then
                    ' Only the first read goes through TearOff and so registers anything.
                    _Numero_HProce_W = TearOff.Numero_HProce
                End If
                Return _Numero_HProce_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_HProce() As WhereParameter
            Get
                If _TipoProc_HProce_W Is Nothing Then
                    _TipoProc_HProce_W = TearOff.TipoProc_HProce
                End If
                Return _TipoProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property NumProc_HProce() As WhereParameter
            Get
                If _NumProc_HProce_W Is Nothing Then
                    _NumProc_HProce_W = TearOff.NumProc_HProce
                End If
                Return _NumProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_HProce() As WhereParameter
            Get
                If _CodEmp_HProce_W Is Nothing Then
                    _CodEmp_HProce_W = TearOff.CodEmp_HProce
                End If
                Return _CodEmp_HProce_W
            End Get
        End Property

        Public ReadOnly Property Descricao_HProce() As WhereParameter
            Get
                If _Descricao_HProce_W Is Nothing Then
                    _Descricao_HProce_W = TearOff.Descricao_HProce
                End If
                Return _Descricao_HProce_W
            End Get
        End Property

        Public ReadOnly Property Obs_HProce() As WhereParameter
            Get
                If _Obs_HProce_W Is Nothing Then
                    _Obs_HProce_W = TearOff.Obs_HProce
                End If
                Return _Obs_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_HProce() As WhereParameter
            Get
                If _DataIniValidade_HProce_W Is Nothing Then
                    ' The object from the first TearOff read is stored, and later reads return it
                    ' without touching the query.
                    _DataIniValidade_HProce_W = TearOff.DataIniValidade_HProce
                End If
                Return _DataIniValidade_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_HProce() As WhereParameter
            Get
                If _DataFimValidade_HProce_W Is Nothing Then
                    _DataFimValidade_HProce_W = TearOff.DataFimValidade_HProce
                End If
                Return _DataFimValidade_HProce_W
            End Get
        End Property

        Public ReadOnly Property IdVara_HProce() As WhereParameter
            Get
                If _IdVara_HProce_W Is Nothing Then
                    _IdVara_HProce_W = TearOff.IdVara_HProce
                End If
                Return _IdVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property IndAutoria_HProce() As WhereParameter
            Get
                If _IndAutoria_HProce_W Is Nothing Then
                    _IndAutoria_HProce_W = TearOff.IndAutoria_HProce
                End If
                Return _IndAutoria_HProce_W
            End Get
        End Property

        Public ReadOnly Property AtInat_HProce() As WhereParameter
            Get
                If _AtInat_HProce_W Is Nothing Then
                    _AtInat_HProce_W = TearOff.AtInat_HProce
                End If
                Return _AtInat_HProce_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HProce() As WhereParameter
            Get
                If _Anexos_HProce_W Is Nothing Then
                    _Anexos_HProce_W = TearOff.Anexos_HProce
                End If
                Return _Anexos_HProce_W
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_HProce() As WhereParameter
            Get
                If _IndMateriaProc_HProce_W Is Nothing Then
                    _IndMateriaProc_HProce_W = TearOff.IndMateriaProc_HProce
                End If
                Return _IndMateriaProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property NacaoVara_HProce() As WhereParameter
            Get
                If _NacaoVara_HProce_W Is Nothing Then
                    _NacaoVara_HProce_W = TearOff.NacaoVara_HProce
                End If
                Return _NacaoVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property UfVara_HProce() As WhereParameter
            Get
                If _UfVara_HProce_W Is Nothing Then
                    _UfVara_HProce_W = TearOff.UfVara_HProce
                End If
                Return _UfVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property NumCidVara_HProce() As WhereParameter
            Get
                If _NumCidVara_HProce_W Is Nothing Then
                    _NumCidVara_HProce_W = TearOff.NumCidVara_HProce
                End If
                Return _NumCidVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HProce() As WhereParameter
            Get
                If _DataAlt_HProce_W Is Nothing Then
                    _DataAlt_HProce_W = TearOff.DataAlt_HProce
                End If
                Return _DataAlt_HProce_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HProce() As WhereParameter
            Get
                If _UsrAlt_HProce_W Is Nothing Then
                    _UsrAlt_HProce_W = TearOff.UsrAlt_HProce
                End If
                Return _UsrAlt_HProce_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_HProce() As WhereParameter
            Get
                If _CodEvento_HProce_W Is Nothing Then
                    _CodEvento_HProce_W = TearOff.CodEvento_HProce
                End If
                Return _CodEvento_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_HProce() As WhereParameter
            Get
                If _DataInicio_HProce_W Is Nothing Then
                    _DataInicio_HProce_W = TearOff.DataInicio_HProce
                End If
                Return _DataInicio_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HProce() As WhereParameter
            Get
                If _DataTermino_HProce_W Is Nothing Then
                    _DataTermino_HProce_W = TearOff.DataTermino_HProce
                End If
                Return _DataTermino_HProce_W
            End Get
        End Property

        ''' <summary>
        ''' Every cache field starts as Nothing, which the column properties treat as not yet
        ''' registered.
        ''' </summary>
        Private _Num_HProce_W As WhereParameter = Nothing
        Private _Numero_HProce_W As WhereParameter = Nothing
        Private _TipoProc_HProce_W As WhereParameter = Nothing
        Private _NumProc_HProce_W As WhereParameter = Nothing
        Private _CodEmp_HProce_W As WhereParameter = Nothing
        Private _Descricao_HProce_W As WhereParameter = Nothing
        Private _Obs_HProce_W As WhereParameter = Nothing
        Private _DataIniValidade_HProce_W As WhereParameter = Nothing
        Private _DataFimValidade_HProce_W As WhereParameter = Nothing
        Private _IdVara_HProce_W As WhereParameter = Nothing
        Private _IndAutoria_HProce_W As WhereParameter = Nothing
        Private _AtInat_HProce_W As WhereParameter = Nothing
        Private _Anexos_HProce_W As WhereParameter = Nothing
        Private _IndMateriaProc_HProce_W As WhereParameter = Nothing
        Private _NacaoVara_HProce_W As WhereParameter = Nothing
        Private _UfVara_HProce_W As WhereParameter = Nothing
        Private _NumCidVara_HProce_W As WhereParameter = Nothing
        Private _DataAlt_HProce_W As WhereParameter = Nothing
        Private _UsrAlt_HProce_W As WhereParameter = Nothing
        Private _CodEvento_HProce_W As WhereParameter = Nothing
        Private _DataInicio_HProce_W As WhereParameter = Nothing
        Private _DataTermino_HProce_W As WhereParameter = Nothing
        ''' <summary>
        ''' The owning entity, set once in the constructor and used only to reach its Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Clears the cached conditions and flushes them from the query. Both steps are needed.
        ''' Without the flush, the old conditions keep filtering. Without clearing the cache,
        ''' the column properties would return conditions the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The cached references are dropped first. The next read of a column property then
            ' calls TearOff again and registers a new condition.
            _Num_HProce_W = Nothing
            _Numero_HProce_W = Nothing
            _TipoProc_HProce_W = Nothing
            _NumProc_HProce_W = Nothing
            _CodEmp_HProce_W = Nothing
            _Descricao_HProce_W = Nothing
            _Obs_HProce_W = Nothing
            _DataIniValidade_HProce_W = Nothing
            _DataFimValidade_HProce_W = Nothing
            _IdVara_HProce_W = Nothing
            _IndAutoria_HProce_W = Nothing
            _AtInat_HProce_W = Nothing
            _Anexos_HProce_W = Nothing
            _IndMateriaProc_HProce_W = Nothing
            _NacaoVara_HProce_W = Nothing
            _UfVara_HProce_W = Nothing
            _NumCidVara_HProce_W = Nothing
            _DataAlt_HProce_W = Nothing
            _UsrAlt_HProce_W = Nothing
            _CodEvento_HProce_W = Nothing
            _DataInicio_HProce_W = Nothing
            _DataTermino_HProce_W = Nothing

            ' Conditions added directly through TearOff were never cached here, so this flush is
            ' the only step in this method that reaches them.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Created on the first TearOff read and kept for the clause's lifetime. WhereClauseReset
        ''' does not clear it.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Aggregates by column. It caches per column in the same way as WhereClause, and its
    ''' TearOff adds a new aggregate on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the same kind of entity reference as WhereClause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' One tear-off per clause, shared by the cached properties and by direct TearOff
                ' reads.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Holds the clause so every new aggregate is registered with the same entity's query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holding the clause gives the nested class access to the clause's private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_HProce() As AggregateParameter
                Get
                    ' Every read registers one more aggregate parameter for this column with
                    ' the query.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HProce, Parameters.Num_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_HProce() As AggregateParameter
                Get
                    ' Unlike where conditions, aggregates are registered without a QuerySource
                    ' argument.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_HProce, Parameters.Numero_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProc_HProce, Parameters.TipoProc_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_HProce, Parameters.NumProc_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_HProce, Parameters.CodEmp_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_HProce, Parameters.Descricao_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_HProce, Parameters.Obs_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_HProce() As AggregateParameter
                Get
                    ' A DateTime parameter goes with the aggregate on this date column.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataIniValidade_HProce, Parameters.DataIniValidade_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFimValidade_HProce, Parameters.DataFimValidade_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdVara_HProce, Parameters.IdVara_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndAutoria_HProce, Parameters.IndAutoria_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_HProce, Parameters.AtInat_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_HProce, Parameters.Anexos_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IndMateriaProc_HProce, Parameters.IndMateriaProc_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NacaoVara_HProce, Parameters.NacaoVara_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UfVara_HProce, Parameters.UfVara_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCidVara_HProce, Parameters.NumCidVara_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HProce, Parameters.DataAlt_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HProce, Parameters.UsrAlt_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_HProce, Parameters.CodEvento_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HProce, Parameters.DataInicio_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HProce() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_HProce, Parameters.DataTermino_HProce)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached: only the first read registers an aggregate, until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_HProce() As AggregateParameter
            Get
                If _Num_HProce_W Is Nothing Then
                    _Num_HProce_W = TearOff.Num_HProce
                End If
                Return _Num_HProce_W
            End Get
        End Property

        Public ReadOnly Property Numero_HProce() As AggregateParameter
            Get
                If _Numero_HProce_W Is Nothing Then
                    ' Example: reading Aggregate.Numero_HProce twice registers one aggregate,
                    ' while reading Aggregate.TearOff.Numero_HProce twice registers two.
                    _Numero_HProce_W = TearOff.Numero_HProce
                End If
                Return _Numero_HProce_W
            End Get
        End Property

        Public ReadOnly Property TipoProc_HProce() As AggregateParameter
            Get
                If _TipoProc_HProce_W Is Nothing Then
                    _TipoProc_HProce_W = TearOff.TipoProc_HProce
                End If
                Return _TipoProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property NumProc_HProce() As AggregateParameter
            Get
                If _NumProc_HProce_W Is Nothing Then
                    _NumProc_HProce_W = TearOff.NumProc_HProce
                End If
                Return _NumProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_HProce() As AggregateParameter
            Get
                If _CodEmp_HProce_W Is Nothing Then
                    _CodEmp_HProce_W = TearOff.CodEmp_HProce
                End If
                Return _CodEmp_HProce_W
            End Get
        End Property

        Public ReadOnly Property Descricao_HProce() As AggregateParameter
            Get
                If _Descricao_HProce_W Is Nothing Then
                    _Descricao_HProce_W = TearOff.Descricao_HProce
                End If
                Return _Descricao_HProce_W
            End Get
        End Property

        Public ReadOnly Property Obs_HProce() As AggregateParameter
            Get
                If _Obs_HProce_W Is Nothing Then
                    _Obs_HProce_W = TearOff.Obs_HProce
                End If
                Return _Obs_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_HProce() As AggregateParameter
            Get
                If _DataIniValidade_HProce_W Is Nothing Then
                    ' Only the first read goes through TearOff and registers an aggregate.
                    _DataIniValidade_HProce_W = TearOff.DataIniValidade_HProce
                End If
                Return _DataIniValidade_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_HProce() As AggregateParameter
            Get
                If _DataFimValidade_HProce_W Is Nothing Then
                    _DataFimValidade_HProce_W = TearOff.DataFimValidade_HProce
                End If
                Return _DataFimValidade_HProce_W
            End Get
        End Property

        Public ReadOnly Property IdVara_HProce() As AggregateParameter
            Get
                If _IdVara_HProce_W Is Nothing Then
                    _IdVara_HProce_W = TearOff.IdVara_HProce
                End If
                Return _IdVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property IndAutoria_HProce() As AggregateParameter
            Get
                If _IndAutoria_HProce_W Is Nothing Then
                    _IndAutoria_HProce_W = TearOff.IndAutoria_HProce
                End If
                Return _IndAutoria_HProce_W
            End Get
        End Property

        Public ReadOnly Property AtInat_HProce() As AggregateParameter
            Get
                If _AtInat_HProce_W Is Nothing Then
                    _AtInat_HProce_W = TearOff.AtInat_HProce
                End If
                Return _AtInat_HProce_W
            End Get
        End Property

        Public ReadOnly Property Anexos_HProce() As AggregateParameter
            Get
                If _Anexos_HProce_W Is Nothing Then
                    _Anexos_HProce_W = TearOff.Anexos_HProce
                End If
                Return _Anexos_HProce_W
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_HProce() As AggregateParameter
            Get
                If _IndMateriaProc_HProce_W Is Nothing Then
                    _IndMateriaProc_HProce_W = TearOff.IndMateriaProc_HProce
                End If
                Return _IndMateriaProc_HProce_W
            End Get
        End Property

        Public ReadOnly Property NacaoVara_HProce() As AggregateParameter
            Get
                If _NacaoVara_HProce_W Is Nothing Then
                    _NacaoVara_HProce_W = TearOff.NacaoVara_HProce
                End If
                Return _NacaoVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property UfVara_HProce() As AggregateParameter
            Get
                If _UfVara_HProce_W Is Nothing Then
                    _UfVara_HProce_W = TearOff.UfVara_HProce
                End If
                Return _UfVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property NumCidVara_HProce() As AggregateParameter
            Get
                If _NumCidVara_HProce_W Is Nothing Then
                    _NumCidVara_HProce_W = TearOff.NumCidVara_HProce
                End If
                Return _NumCidVara_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HProce() As AggregateParameter
            Get
                If _DataAlt_HProce_W Is Nothing Then
                    _DataAlt_HProce_W = TearOff.DataAlt_HProce
                End If
                Return _DataAlt_HProce_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HProce() As AggregateParameter
            Get
                If _UsrAlt_HProce_W Is Nothing Then
                    _UsrAlt_HProce_W = TearOff.UsrAlt_HProce
                End If
                Return _UsrAlt_HProce_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_HProce() As AggregateParameter
            Get
                If _CodEvento_HProce_W Is Nothing Then
                    _CodEvento_HProce_W = TearOff.CodEvento_HProce
                End If
                Return _CodEvento_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_HProce() As AggregateParameter
            Get
                If _DataInicio_HProce_W Is Nothing Then
                    _DataInicio_HProce_W = TearOff.DataInicio_HProce
                End If
                Return _DataInicio_HProce_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HProce() As AggregateParameter
            Get
                If _DataTermino_HProce_W Is Nothing Then
                    _DataTermino_HProce_W = TearOff.DataTermino_HProce
                End If
                Return _DataTermino_HProce_W
            End Get
        End Property

        ''' <summary>
        ''' Every cache field starts as Nothing, which the column properties treat as not yet
        ''' registered.
        ''' </summary>
        Private _Num_HProce_W As AggregateParameter = Nothing
        Private _Numero_HProce_W As AggregateParameter = Nothing
        Private _TipoProc_HProce_W As AggregateParameter = Nothing
        Private _NumProc_HProce_W As AggregateParameter = Nothing
        Private _CodEmp_HProce_W As AggregateParameter = Nothing
        Private _Descricao_HProce_W As AggregateParameter = Nothing
        Private _Obs_HProce_W As AggregateParameter = Nothing
        Private _DataIniValidade_HProce_W As AggregateParameter = Nothing
        Private _DataFimValidade_HProce_W As AggregateParameter = Nothing
        Private _IdVara_HProce_W As AggregateParameter = Nothing
        Private _IndAutoria_HProce_W As AggregateParameter = Nothing
        Private _AtInat_HProce_W As AggregateParameter = Nothing
        Private _Anexos_HProce_W As AggregateParameter = Nothing
        Private _IndMateriaProc_HProce_W As AggregateParameter = Nothing
        Private _NacaoVara_HProce_W As AggregateParameter = Nothing
        Private _UfVara_HProce_W As AggregateParameter = Nothing
        Private _NumCidVara_HProce_W As AggregateParameter = Nothing
        Private _DataAlt_HProce_W As AggregateParameter = Nothing
        Private _UsrAlt_HProce_W As AggregateParameter = Nothing
        Private _CodEvento_HProce_W As AggregateParameter = Nothing
        Private _DataInicio_HProce_W As AggregateParameter = Nothing
        Private _DataTermino_HProce_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The owning entity, set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Follows the same two-step rule as WhereClauseReset: clear the cache, then flush the
        ''' aggregates from the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_HProce_W = Nothing
            _Numero_HProce_W = Nothing
            _TipoProc_HProce_W = Nothing
            _NumProc_HProce_W = Nothing
            _CodEmp_HProce_W = Nothing
            _Descricao_HProce_W = Nothing
            _Obs_HProce_W = Nothing
            _DataIniValidade_HProce_W = Nothing
            _DataFimValidade_HProce_W = Nothing
            _IdVara_HProce_W = Nothing
            _IndAutoria_HProce_W = Nothing
            _AtInat_HProce_W = Nothing
            _Anexos_HProce_W = Nothing
            _IndMateriaProc_HProce_W = Nothing
            _NacaoVara_HProce_W = Nothing
            _UfVara_HProce_W = Nothing
            _NumCidVara_HProce_W = Nothing
            _DataAlt_HProce_W = Nothing
            _UsrAlt_HProce_W = Nothing
            _CodEvento_HProce_W = Nothing
            _DataInicio_HProce_W = Nothing
            _DataTermino_HProce_W = Nothing
            ' Only FlushAggregateParameters is called here. Filters set through Where are cleared
            ' by WhereClauseReset, not by this method.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Created on the first TearOff read. AggregateClauseReset does not clear it.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and builds join conditions on this table's
    ''' columns. Conditions are stored in the JoinParameter's JoinConditions map, keyed by
    ''' column text, so asking twice for the same key returns the stored condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' JoinsProxy.Item builds a wrapper this way around the list entry for an alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off holds the JoinParameter, not this wrapper. It therefore sees conditions
        ''' added through any wrapper of the same join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reuses a condition already stored under the bare column name. Otherwise it
            ''' creates an equality condition tagged with the table HistoricoProceSocial and
            ''' stores it, so there is one condition per column per join.
            ''' </summary>
            Public ReadOnly Property Num_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    ' The lookup uses the bare column name. A condition stored by AddJoinCondition
                    ' under a bracketed alias.column key is a different entry.
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_HProce)
                    Else
                        ' The arguments are the column name, a new Int parameter, an empty string,
                        ' Equal, False, Nothing and the table name. The table name is what sets
                        ' these apart from conditions built by AddJoinCondition, which passes
                        ' Nothing there.
                        where = New JoinCondition(ColumnNames.Num_HProce, _HistoricoProceSocial.Parameters.Num_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        ' Stored on the JoinParameter, so the next read finds it under
                        ' ColumnNames.Num_HProce.
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Numero_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Numero_HProce)
                    Else
                        ' Same construction as Num_HProce, with this column's Int parameter.
                        where = New JoinCondition(ColumnNames.Numero_HProce, _HistoricoProceSocial.Parameters.Numero_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProc_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoProc_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoProc_HProce)
                    Else
                        ' Carries the size-1 VarChar parameter from Parameters.TipoProc_HProce.
                        where = New JoinCondition(ColumnNames.TipoProc_HProce, _HistoricoProceSocial.Parameters.TipoProc_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_HProce, _HistoricoProceSocial.Parameters.NumProc_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodEmp_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_HProce, _HistoricoProceSocial.Parameters.CodEmp_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descricao_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_HProce, _HistoricoProceSocial.Parameters.Descricao_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obs_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.Obs_HProce, _HistoricoProceSocial.Parameters.Obs_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataIniValidade_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataIniValidade_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataIniValidade_HProce)
                    Else
                        ' Date conditions carry a DateTime parameter.
                        where = New JoinCondition(ColumnNames.DataIniValidade_HProce, _HistoricoProceSocial.Parameters.DataIniValidade_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFimValidade_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFimValidade_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataFimValidade_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.DataFimValidade_HProce, _HistoricoProceSocial.Parameters.DataFimValidade_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IdVara_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.IdVara_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.IdVara_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.IdVara_HProce, _HistoricoProceSocial.Parameters.IdVara_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IndAutoria_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.IndAutoria_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.IndAutoria_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.IndAutoria_HProce, _HistoricoProceSocial.Parameters.IndAutoria_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.AtInat_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_HProce, _HistoricoProceSocial.Parameters.AtInat_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.Anexos_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_HProce, _HistoricoProceSocial.Parameters.Anexos_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IndMateriaProc_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.IndMateriaProc_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.IndMateriaProc_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.IndMateriaProc_HProce, _HistoricoProceSocial.Parameters.IndMateriaProc_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NacaoVara_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NacaoVara_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NacaoVara_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.NacaoVara_HProce, _HistoricoProceSocial.Parameters.NacaoVara_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UfVara_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UfVara_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.UfVara_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.UfVara_HProce, _HistoricoProceSocial.Parameters.UfVara_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCidVara_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCidVara_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCidVara_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.NumCidVara_HProce, _HistoricoProceSocial.Parameters.NumCidVara_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_HProce, _HistoricoProceSocial.Parameters.DataAlt_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_HProce, _HistoricoProceSocial.Parameters.UsrAlt_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodEvento_HProce)
                    Else
                        ' Carries the BigInt parameter.
                        where = New JoinCondition(ColumnNames.CodEvento_HProce, _HistoricoProceSocial.Parameters.CodEvento_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataInicio_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_HProce, _HistoricoProceSocial.Parameters.DataInicio_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HProce() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_HProce)) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataTermino_HProce)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_HProce, _HistoricoProceSocial.Parameters.DataTermino_HProce, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoProceSocial")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Passes ColumnName unchanged to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' This clears result columns on the JoinParameter itself, so every wrapper of the same
            ' join sees the emptied list.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub


        ''' <summary>
        ''' Empties the shared condition map and sets this instance's _J fields back
        ''' to Nothing, so the column properties register new conditions on their next
        ''' read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The condition map is shared by every wrapper built on this JoinParameter, but only
            ' this wrapper's _J fields are reset here.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_HProce_J = Nothing
            Me._Numero_HProce_J = Nothing
            Me._TipoProc_HProce_J = Nothing
            Me._NumProc_HProce_J = Nothing
            Me._CodEmp_HProce_J = Nothing
            Me._Descricao_HProce_J = Nothing
            Me._Obs_HProce_J = Nothing
            Me._DataIniValidade_HProce_J = Nothing
            Me._DataFimValidade_HProce_J = Nothing
            Me._IdVara_HProce_J = Nothing
            Me._IndAutoria_HProce_J = Nothing
            Me._AtInat_HProce_J = Nothing
            Me._Anexos_HProce_J = Nothing
            Me._IndMateriaProc_HProce_J = Nothing
            Me._NacaoVara_HProce_J = Nothing
            Me._UfVara_HProce_J = Nothing
            Me._NumCidVara_HProce_J = Nothing
            Me._DataAlt_HProce_J = Nothing
            Me._UsrAlt_HProce_J = Nothing
            Me._CodEvento_HProce_J = Nothing
            Me._DataInicio_HProce_J = Nothing
            Me._DataTermino_HProce_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As _HistoricoProceSocial.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Condition As JoinCondition
            Dim ColumnNameWithSourceDeclaration As String
            ' Example: Parameters.Num_HProce with FromJoinClause Nothing gives the key Num_HProce,
            ' the same key the tear-off uses, so this can return the tear-off's condition.
            If FromJoinClause Is Nothing Then
                ColumnNameWithSourceDeclaration = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a source clause whose JoinedAlias is H, combined with the parameter
                ' @Num_HProce, gives the key [H].[Num_HProce].
                ColumnNameWithSourceDeclaration = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' The lookup keeps one condition per key. If the key already exists, a different
            ' Operand on a later call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnNameWithSourceDeclaration) Then
                Condition = Me._joinparameter.JoinConditions(ColumnNameWithSourceDeclaration)
            Else
                ' The last argument is Nothing here, where the tear-offs pass the table name.
                Condition = New JoinCondition(ColumnNameWithSourceDeclaration, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(Condition)
            End If

            Return Condition
        End Function

        ''' <summary>
        ''' Cached per wrapper instance. The condition itself lives in the JoinParameter map.
        ''' </summary>
        Public ReadOnly Property Num_HProce() As JoinCondition
            Get

                ' Example: two reads of Num_HProce on one wrapper skip the map after the first. A
                ' new wrapper from JoinsProxy.Item still finds the stored condition through the
                ' tear-off's ContainsKey test.
                If (Me._Num_HProce_J Is Nothing) Then
                    _Num_HProce_J = TearOff.Num_HProce
                End If
                Return _Num_HProce_J
            End Get
        End Property

        Public ReadOnly Property Numero_HProce() As JoinCondition
            Get

                ' After ClearJoinConditions this is Nothing again, so the next read creates and
                ' stores a new condition.
                If (Me._Numero_HProce_J Is Nothing) Then
                    _Numero_HProce_J = TearOff.Numero_HProce
                End If
                Return _Numero_HProce_J
            End Get
        End Property

        Public ReadOnly Property TipoProc_HProce() As JoinCondition
            Get

                If (Me._TipoProc_HProce_J Is Nothing) Then
                    _TipoProc_HProce_J = TearOff.TipoProc_HProce
                End If
                Return _TipoProc_HProce_J
            End Get
        End Property

        Public ReadOnly Property NumProc_HProce() As JoinCondition
            Get

                If (Me._NumProc_HProce_J Is Nothing) Then
                    _NumProc_HProce_J = TearOff.NumProc_HProce
                End If
                Return _NumProc_HProce_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_HProce() As JoinCondition
            Get

                If (Me._CodEmp_HProce_J Is Nothing) Then
                    _CodEmp_HProce_J = TearOff.CodEmp_HProce
                End If
                Return _CodEmp_HProce_J
            End Get
        End Property

        Public ReadOnly Property Descricao_HProce() As JoinCondition
            Get

                If (Me._Descricao_HProce_J Is Nothing) Then
                    _Descricao_HProce_J = TearOff.Descricao_HProce
                End If
                Return _Descricao_HProce_J
            End Get
        End Property

        Public ReadOnly Property Obs_HProce() As JoinCondition
            Get

                If (Me._Obs_HProce_J Is Nothing) Then
                    _Obs_HProce_J = TearOff.Obs_HProce
                End If
                Return _Obs_HProce_J
            End Get
        End Property

        Public ReadOnly Property DataIniValidade_HProce() As JoinCondition
            Get

                ' Cached per wrapper; the condition itself stays in the JoinParameter map after
                ' this wrapper is gone.
                If (Me._DataIniValidade_HProce_J Is Nothing) Then
                    _DataIniValidade_HProce_J = TearOff.DataIniValidade_HProce
                End If
                Return _DataIniValidade_HProce_J
            End Get
        End Property

        Public ReadOnly Property DataFimValidade_HProce() As JoinCondition
            Get

                If (Me._DataFimValidade_HProce_J Is Nothing) Then
                    _DataFimValidade_HProce_J = TearOff.DataFimValidade_HProce
                End If
                Return _DataFimValidade_HProce_J
            End Get
        End Property

        Public ReadOnly Property IdVara_HProce() As JoinCondition
            Get

                If (Me._IdVara_HProce_J Is Nothing) Then
                    _IdVara_HProce_J = TearOff.IdVara_HProce
                End If
                Return _IdVara_HProce_J
            End Get
        End Property

        Public ReadOnly Property IndAutoria_HProce() As JoinCondition
            Get

                If (Me._IndAutoria_HProce_J Is Nothing) Then
                    _IndAutoria_HProce_J = TearOff.IndAutoria_HProce
                End If
                Return _IndAutoria_HProce_J
            End Get
        End Property

        Public ReadOnly Property AtInat_HProce() As JoinCondition
            Get

                If (Me._AtInat_HProce_J Is Nothing) Then
                    _AtInat_HProce_J = TearOff.AtInat_HProce
                End If
                Return _AtInat_HProce_J
            End Get
        End Property

        Public ReadOnly Property Anexos_HProce() As JoinCondition
            Get

                If (Me._Anexos_HProce_J Is Nothing) Then
                    _Anexos_HProce_J = TearOff.Anexos_HProce
                End If
                Return _Anexos_HProce_J
            End Get
        End Property

        Public ReadOnly Property IndMateriaProc_HProce() As JoinCondition
            Get

                If (Me._IndMateriaProc_HProce_J Is Nothing) Then
                    _IndMateriaProc_HProce_J = TearOff.IndMateriaProc_HProce
                End If
                Return _IndMateriaProc_HProce_J
            End Get
        End Property

        Public ReadOnly Property NacaoVara_HProce() As JoinCondition
            Get

                If (Me._NacaoVara_HProce_J Is Nothing) Then
                    _NacaoVara_HProce_J = TearOff.NacaoVara_HProce
                End If
                Return _NacaoVara_HProce_J
            End Get
        End Property

        Public ReadOnly Property UfVara_HProce() As JoinCondition
            Get

                If (Me._UfVara_HProce_J Is Nothing) Then
                    _UfVara_HProce_J = TearOff.UfVara_HProce
                End If
                Return _UfVara_HProce_J
            End Get
        End Property

        Public ReadOnly Property NumCidVara_HProce() As JoinCondition
            Get

                If (Me._NumCidVara_HProce_J Is Nothing) Then
                    _NumCidVara_HProce_J = TearOff.NumCidVara_HProce
                End If
                Return _NumCidVara_HProce_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_HProce() As JoinCondition
            Get

                If (Me._DataAlt_HProce_J Is Nothing) Then
                    _DataAlt_HProce_J = TearOff.DataAlt_HProce
                End If
                Return _DataAlt_HProce_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HProce() As JoinCondition
            Get

                If (Me._UsrAlt_HProce_J Is Nothing) Then
                    _UsrAlt_HProce_J = TearOff.UsrAlt_HProce
                End If
                Return _UsrAlt_HProce_J
            End Get
        End Property

        Public ReadOnly Property CodEvento_HProce() As JoinCondition
            Get

                If (Me._CodEvento_HProce_J Is Nothing) Then
                    _CodEvento_HProce_J = TearOff.CodEvento_HProce
                End If
                Return _CodEvento_HProce_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_HProce() As JoinCondition
            Get

                If (Me._DataInicio_HProce_J Is Nothing) Then
                    _DataInicio_HProce_J = TearOff.DataInicio_HProce
                End If
                Return _DataInicio_HProce_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_HProce() As JoinCondition
            Get

                If (Me._DataTermino_HProce_J Is Nothing) Then
                    _DataTermino_HProce_J = TearOff.DataTermino_HProce
                End If
                Return _DataTermino_HProce_J
            End Get
        End Property

        ''' <summary>
        ''' Every _J field starts as Nothing, and ClearJoinConditions sets them back to Nothing.
        ''' </summary>
        Private _Num_HProce_J As JoinCondition = Nothing
        Private _Numero_HProce_J As JoinCondition = Nothing
        Private _TipoProc_HProce_J As JoinCondition = Nothing
        Private _NumProc_HProce_J As JoinCondition = Nothing
        Private _CodEmp_HProce_J As JoinCondition = Nothing
        Private _Descricao_HProce_J As JoinCondition = Nothing
        Private _Obs_HProce_J As JoinCondition = Nothing
        Private _DataIniValidade_HProce_J As JoinCondition = Nothing
        Private _DataFimValidade_HProce_J As JoinCondition = Nothing
        Private _IdVara_HProce_J As JoinCondition = Nothing
        Private _IndAutoria_HProce_J As JoinCondition = Nothing
        Private _AtInat_HProce_J As JoinCondition = Nothing
        Private _Anexos_HProce_J As JoinCondition = Nothing
        Private _IndMateriaProc_HProce_J As JoinCondition = Nothing
        Private _NacaoVara_HProce_J As JoinCondition = Nothing
        Private _UfVara_HProce_J As JoinCondition = Nothing
        Private _NumCidVara_HProce_J As JoinCondition = Nothing
        Private _DataAlt_HProce_J As JoinCondition = Nothing
        Private _UsrAlt_HProce_J As JoinCondition = Nothing
        Private _CodEvento_HProce_J As JoinCondition = Nothing
        Private _DataInicio_HProce_J As JoinCondition = Nothing
        Private _DataTermino_HProce_J As JoinCondition = Nothing
        ''' <summary>
        ''' The join entry this wrapper reads and writes. It is set once in the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Created on the first TearOff read. ClearJoinConditions does not clear it.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' The list of joins for this entity. The Joins property registers it with the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause wrapper on every call, so the wrapper's cached column
        ''' conditions do not carry over between calls. Conditions stored in the JoinParameter
        ''' do carry over. Returns Nothing for an alias that is not in the list.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _HistoricoProceSocial.JoinClause
            Get

                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper every time, so its _J cache starts empty.
                    Return New _HistoricoProceSocial.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Example: Joins("X") for an alias never added returns Nothing.
                    Return Nothing
                End If

            End Get
        End Property

    End Class
#End Region

End Class
#End Region
