' Maps the OfertaTerreno table onto an ADO-backed business entity and builds the commands that
' read and change its rows. Rows are identified by CodTerr_Of together with Num_Of. Insert and
' update both draw their statement text and positional values from one ordered list of parameters,
' while delete and the key load use only the two key parameters. Callers can move data between an
' OfertaTerrenoInfo object and the current row; required fields are checked before any row is
' touched. Nested classes extend the entity's shared Query object with where conditions, aggregate
' parameters and join conditions, each keyed by column names that must equal the parameter names
' without the leading @.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base for the OfertaTerreno entity. It maps the 14 columns of the table, whose key is CodTerr_Of
''' plus Num_Of, and builds the load, insert, update and delete statements for them.
''' </summary>
Public MustInherit Class _OfertaTerreno
Inherits SqlClientEntity

    ''' <summary>
    ''' One slot per column. The entity keeps the slots for its whole lifetime, and every typed
    ''' property passes its own slot to GetField, so each column reads and writes through the same
    ''' slot on every call.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until the Where property is first read. That property then creates the clause
    ''' once, and the clause keeps adding conditions to this entity's Query.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created lazily by the Aggregate property and then kept, in the same way as the where clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and registered with Query.SetJoins on the first read of Joins. Replacing it later
    ''' would leave the query holding the old proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled on the first call to ColumnNamesCOM and returned by every later call.
    ''' </summary>
    Private _columnNamesCOM As OfertaTerrenoColumnNames

    Public Sub New()
        ' QuerySource is the table name used in every statement this class builds, so it must name
        ' the OfertaTerreno table.
        Me.QuerySource = "OfertaTerreno"
    End Sub

    ''' <summary>
    ''' Only forwards to the base AddNew, so no validation or copying happens here. The overload
    ''' that takes an OfertaTerrenoInfo does both.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports. The statement has no WHERE, so the result covers the
    ''' whole table, and the table name comes from QuerySource as set in the constructor.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        ' No parameters are sent; Nothing is passed for the list, and every row of the table is
        ' loaded.
        Return LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Both parts of the composite key must be supplied, because the predicate from
    ''' GetWherePrimaryKey covers the two columns together. CodTerr_Of is bound as VarChar(20) and
    ''' Num_Of as SmallInt.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodTerr_Of As String, ByVal Num_Of As Short) As Boolean
        ' A ListDictionary enumerates its entries in insertion order, so anything that walks this
        ' list sees CodTerr_Of before Num_Of. That is the same order GetPrimaryKeyFields returns.
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The keys of this list are the Parameter objects for the two key columns, and the values
        ' are the arguments.
        lstParametros.Add(Parameters.CodTerr_Of, CodTerr_Of)
        lstParametros.Add(Parameters.Num_Of, Num_Of)
        ' The declaration text is built from the list before any SELECT text exists, so it always
        ' comes first in the final statement.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' The statement text is built in order: parameter declarations, then the SELECT ending in
        ' WHERE, then the key predicate. strWhere is still empty when it is joined here, and the
        ' predicate is added only when LoadFromSql is called.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The predicate is taken from the inherited GetWherePrimaryKey and is added after the
        ' SELECT text, which already ends in "WHERE ".
        strWhere = GetWherePrimaryKey()
        ' The same ListDictionary that produced the declarations is passed with the text, so the
        ' declared parameters and the supplied values come from one source.
        Return LoadFromSql(strSql & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' One instance is created on first use and returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As OfertaTerrenoColumnNames
        ' OfertaTerrenoColumnNames only returns constant strings, so one shared instance can serve
        ' every caller of this method.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New OfertaTerrenoColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads and writes through GetField, which is given the cached field slot
    ''' together with the column name.
    ''' </summary>
    Public Overridable Property CodTerr_Of() As String
        Get
            Return GetString(GetField(fields.CodTerr_Of, "CodTerr_Of"))
        End Get
        Set(ByVal Value As String)
            ' The setter hands the same slot and name to GetField as the getter does, so a value
            ' written here is the one the getter reads back.
            SetString(GetField(fields.CodTerr_Of, "CodTerr_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_Of is the second half of the key and is stored as a Short, matching the SmallInt
    ''' parameter.
    ''' </summary>
    Public Overridable Property Num_Of() As Short
        Get
            Return GetShort(GetField(fields.Num_Of, "Num_Of"))
        End Get
        Set(ByVal Value As Short)
            SetShort(GetField(fields.Num_Of, "Num_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Integer, matching the Int parameter. Through s_CodOfertante_Of, only text in the range
    ''' -2147483648 to 2147483647 can end up here.
    ''' </summary>
    Public Overridable Property CodOfertante_Of() As Integer
        Get
            Return GetInteger(GetField(fields.CodOfertante_Of, "CodOfertante_Of"))
        End Get
        Set(ByVal Value As Integer)
            SetInteger(GetField(fields.CodOfertante_Of, "CodOfertante_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double, matching the adDouble parameter that is created with 18 and 6. ValorProposta_Of is
    ''' set up the same way.
    ''' </summary>
    Public Overridable Property ValorMetro_Of() As Double
        Get
            Return GetDouble(GetField(fields.ValorMetro_Of, "ValorMetro_Of"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValorMetro_Of, "ValorMetro_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Proposta_Of is one of the four fields ValidaDadosNotNull requires. Its parameter is
    ''' VarChar(2000).
    ''' </summary>
    Public Overridable Property Proposta_Of() As String
        Get
            Return GetString(GetField(fields.Proposta_Of, "Proposta_Of"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.Proposta_Of, "Proposta_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional column. AddNew and GetInfoData test it for null before copying instead of copying a
    ''' default.
    ''' </summary>
    Public Overridable Property Observacao_Of() As String
        Get
            Return GetString(GetField(fields.Observacao_Of, "Observacao_Of"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.Observacao_Of, "Observacao_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte, matching TinyInt, so only 0 to 255 fits. This property neither checks nor maps the
    ''' meaning of the stored value.
    ''' </summary>
    Public Overridable Property Aprovado_Of() As Byte
        Get
            Return GetByte(GetField(fields.Aprovado_Of, "Aprovado_Of"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Aprovado_Of, "Aprovado_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required by validation, and bound as VarChar(8) on insert and update.
    ''' </summary>
    Public Overridable Property UsrCad_Of() As String
        Get
            Return GetString(GetField(fields.UsrCad_Of, "UsrCad_Of"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.UsrCad_Of, "UsrCad_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Required: ValidaDadosNotNull reports the field as missing when the info object holds the
    ''' Date default value.
    ''' </summary>
    Public Overridable Property DataCad_Of() As Date
        Get
            Return GetDateTime(GetField(fields.DataCad_Of, "DataCad_Of"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.DataCad_Of, "DataCad_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional, like Observacao_Of and DataAlt_Of. A null source is carried over as a null column
    ''' rather than a default value.
    ''' </summary>
    Public Overridable Property UsrAlt_Of() As String
        Get
            Return GetString(GetField(fields.UsrAlt_Of, "UsrAlt_Of"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.UsrAlt_Of, "UsrAlt_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional date. When the column is null, GetInfoData leaves the info object's DataAlt_Of at
    ''' its default.
    ''' </summary>
    Public Overridable Property DataAlt_Of() As Date
        Get
            Return GetDateTime(GetField(fields.DataAlt_Of, "DataAlt_Of"))
        End Get
        Set(ByVal Value As Date)
            SetDateTime(GetField(fields.DataAlt_Of, "DataAlt_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte on a TinyInt parameter. The same rules apply as for Aprovado_Of and TipoProposta_Of.
    ''' </summary>
    Public Overridable Property Anexos_Of() As Byte
        Get
            Return GetByte(GetField(fields.Anexos_Of, "Anexos_Of"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.Anexos_Of, "Anexos_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Byte on a TinyInt parameter, so only values 0 to 255 fit.
    ''' </summary>
    Public Overridable Property TipoProposta_Of() As Byte
        Get
            Return GetByte(GetField(fields.TipoProposta_Of, "TipoProposta_Of"))
        End Get
        Set(ByVal Value As Byte)
            SetByte(GetField(fields.TipoProposta_Of, "TipoProposta_Of"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double, created with the same adDouble, 18 and 6 arguments as ValorMetro_Of.
    ''' </summary>
    Public Overridable Property ValorProposta_Of() As Double
        Get
            Return GetDouble(GetField(fields.ValorProposta_Of, "ValorProposta_Of"))
        End Get
        Set(ByVal Value As Double)
            SetDouble(GetField(fields.ValorProposta_Of, "ValorProposta_Of"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Through the s_ properties, an empty string and null are one state: setting "" stores null,
    ''' and a null reads back as "". A stored empty string cannot be written through these setters.
    ''' </summary>
    Public Overridable Property s_CodTerr_Of() As String
        Get
            ' The null test uses the column name and comes before GetField, so a null column never
            ' reaches the string conversion.
            If IsColumnNull("CodTerr_Of") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.CodTerr_Of, "CodTerr_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            ' In VB, String.Empty = Value is also True when Value is Nothing, because string
            ' comparison treats Nothing as an empty string. Both cases therefore store a null.
            If String.Empty = Value Then
                SetColumnNull("CodTerr_Of")
            Else
                ' The converted value goes through the typed CodTerr_Of setter, so it lands in the
                ' same field slot as a direct assignment would.
                CodTerr_Of = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is converted to a Short before it is stored, so it must fit the SmallInt
    ''' range -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_Num_Of() As String
        Get
            If IsColumnNull("Num_Of") Then
                Return String.Empty
            Else
                ' A stored 0 is not null, so it reads back as the text of 0 and never as an empty
                ' string. Only a null gives "".
                Return GetShortAsString(GetField(fields.Num_Of, "Num_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Num_Of")
            Else
                ' The typed Num_Of setter receives the Short that SetShortAsString returns. For
                ' example, "12" ends up stored as the Short 12.
                Num_Of = SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty or Nothing text makes the column null. Other text is converted to an Integer before
    ''' the typed setter stores it.
    ''' </summary>
    Public Overridable Property s_CodOfertante_Of() As String
        Get
            If IsColumnNull("CodOfertante_Of") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.CodOfertante_Of, "CodOfertante_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("CodOfertante_Of")
            Else
                CodOfertante_Of = SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string here always means null. A stored 0.0 comes back as the text that
    ''' GetDoubleAsString produces for it.
    ''' </summary>
    Public Overridable Property s_ValorMetro_Of() As String
        Get
            If IsColumnNull("ValorMetro_Of") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorMetro_Of, "ValorMetro_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorMetro_Of")
            Else
                ValorMetro_Of = SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same empty-equals-null rule as s_CodTerr_Of, but an empty string set here means the info
    ''' object later fails validation only if the field reads back as Nothing.
    ''' </summary>
    Public Overridable Property s_Proposta_Of() As String
        Get
            If IsColumnNull("Proposta_Of") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Proposta_Of, "Proposta_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Proposta_Of")
            Else
                Proposta_Of = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setting "" stores null, which matches how AddNew treats a null Observacao_Of in the source
    ''' object.
    ''' </summary>
    Public Overridable Property s_Observacao_Of() As String
        Get
            If IsColumnNull("Observacao_Of") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Observacao_Of, "Observacao_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Observacao_Of")
            Else
                Observacao_Of = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Aprovado_Of, Anexos_Of and TipoProposta_Of are Byte values on TinyInt parameters, so only 0
    ''' to 255 fits.
    ''' </summary>
    Public Overridable Property s_Aprovado_Of() As String
        Get
            ' A null column reads as "", while a stored 0 reads as the text of 0, so the two
            ' states stay distinct on read.
            If IsColumnNull("Aprovado_Of") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Aprovado_Of, "Aprovado_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Aprovado_Of")
            Else
                Aprovado_Of = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Goes through the typed UsrCad_Of setter after SetStringAsString, so the stored text is bound
    ''' later as VarChar(8).
    ''' </summary>
    Public Overridable Property s_UsrCad_Of() As String
        Get
            If IsColumnNull("UsrCad_Of") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrCad_Of, "UsrCad_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrCad_Of")
            Else
                UsrCad_Of = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text is turned into a Date by SetDateTimeAsString before it is stored.
    ''' </summary>
    Public Overridable Property s_DataCad_Of() As String
        Get
            ' A null column gives String.Empty. A stored date is formatted by GetDateTimeAsString.
            If IsColumnNull("DataCad_Of") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataCad_Of, "DataCad_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataCad_Of")
            Else
                DataCad_Of = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty or Nothing text stores a null for this optional column.
    ''' </summary>
    Public Overridable Property s_UsrAlt_Of() As String
        Get
            If IsColumnNull("UsrAlt_Of") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.UsrAlt_Of, "UsrAlt_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("UsrAlt_Of")
            Else
                UsrAlt_Of = SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date is read back through GetDateTimeAsString, and a null DataAlt_Of gives "".
    ''' </summary>
    Public Overridable Property s_DataAlt_Of() As String
        Get
            If IsColumnNull("DataAlt_Of") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(GetField(fields.DataAlt_Of, "DataAlt_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("DataAlt_Of")
            Else
                DataAlt_Of = SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text becomes a Byte through SetByteAsString, so it must fall in 0 to 255 to fit
    ''' the column's type.
    ''' </summary>
    Public Overridable Property s_Anexos_Of() As String
        Get
            If IsColumnNull("Anexos_Of") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.Anexos_Of, "Anexos_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("Anexos_Of")
            Else
                Anexos_Of = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Byte rules as s_Aprovado_Of and s_Anexos_Of.
    ''' </summary>
    Public Overridable Property s_TipoProposta_Of() As String
        Get
            If IsColumnNull("TipoProposta_Of") Then
                Return String.Empty
            Else
                Return GetByteAsString(GetField(fields.TipoProposta_Of, "TipoProposta_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("TipoProposta_Of")
            Else
                TipoProposta_Of = SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty or Nothing text gives a null. Other text is turned into a Double by SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_ValorProposta_Of() As String
        Get
            If IsColumnNull("ValorProposta_Of") Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValorProposta_Of, "ValorProposta_Of"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull("ValorProposta_Of")
            Else
                ValorProposta_Of = SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Commands"
    ''' <summary>
    ''' The base class calls this hook to obtain the INSERT. The column list and the values come
    ''' from one loop over the same parameters, so they cannot drift apart.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' For example, the finished text reads INSERT INTO [OfertaTerreno]
        ' ([CodTerr_Of],[Num_Of],…,[ValorProposta_Of]) VALUES (?,?,…,?).
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sbColunas As StringBuilder = New StringBuilder()
        Dim sbValores As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The parameters must be appended before the loop, because the loop reads them back to
        ' build the text.
        CreateParameters(cmd)
        For Each param As UAUADODB.Parameter In cmd.Parameters
            sbColunas.Append("[")
            ' The column name is taken from the parameter name with the @ removed. A parameter
            ' name must therefore equal its column name after the @.
            sbColunas.Append(param.Name.Replace("@", ""))
            sbColunas.Append("],")
            ' The loop adds one ? for each parameter, so the number of placeholders always equals
            ' the number of bracketed columns.
            sbValores.Append("?,")
        Next
        ' The placeholders are positional, so the order in CreateParameters is also the column
        ' order and the value order. With the 14 parameters this gives 14 bracketed columns and
        ' "?,?,…" with 14 question marks. ToString(0, Length - 1) removes the trailing comma and
        ' needs at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The base class calls this hook to obtain the UPDATE. It uses the same CreateParameters list
    ''' as the insert, so both statements share one column order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' All 14 parameters go in, key columns included; the statement text is built from this
        ' list by GetSQLUpdate.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The base class calls this hook to obtain the DELETE. Only the two key parameters are bound,
    ''' so no other column affects which row is removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the two key parameters are added, in the same order as GetPrimaryKeyFields lists
        ' them. The declarations come first, then the DELETE with the key predicate.
        cmd.Parameters.Append(Parameters.CodTerr_Of)
        cmd.Parameters.Append(Parameters.Num_Of)
        ' Assigning the declarations replaces any text the new command had. The &= on the next
        ' line then appends the DELETE after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' This order is used by both the insert and the update. Adding or moving a parameter changes
    ''' both statements, and the positional values of the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' Key columns come first. The order of every following Append sets the column order of the
        ' insert and the update.
        cmd.Parameters.Append(Parameters.CodTerr_Of)
        cmd.Parameters.Append(Parameters.Num_Of)
        cmd.Parameters.Append(Parameters.CodOfertante_Of)
        cmd.Parameters.Append(Parameters.ValorMetro_Of)
        cmd.Parameters.Append(Parameters.Proposta_Of)
        cmd.Parameters.Append(Parameters.Observacao_Of)
        cmd.Parameters.Append(Parameters.Aprovado_Of)
        cmd.Parameters.Append(Parameters.UsrCad_Of)
        cmd.Parameters.Append(Parameters.DataCad_Of)
        cmd.Parameters.Append(Parameters.UsrAlt_Of)
        cmd.Parameters.Append(Parameters.DataAlt_Of)
        cmd.Parameters.Append(Parameters.Anexos_Of)
        cmd.Parameters.Append(Parameters.TipoProposta_Of)
        cmd.Parameters.Append(Parameters.ValorProposta_Of)
    End Sub

    ''' <summary>
    ''' The key is composite, so a row is identified only by both columns together. These names must
    ''' match the column names used everywhere else in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Returned in the same order as the key parameters are appended in LoadByPrimaryKey and
        ' GetDeleteCommand.
        Return New String() {"CodTerr_Of", "Num_Of"}
    End Function
#End Region

    ''' <summary>
    ''' The cursor position is zero-based and is counted from the first row. With 10 rows, Index 3
    ''' lands on the fourth row. Index 0 or any negative value lands on the first row. Index 10 or
    ''' more moves forward RowCount - 1 times from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 0, any Index of 0 or more takes this branch. The loop then runs from 0 to
        ' -2, so only Rewind happens.
        If Index >= RowCount Then
            Rewind()
            ' The range 0 To RowCount - 2 gives RowCount - 1 steps. For 10 rows that is 9 moves,
            ' ending on the tenth row.
            For i = 0 To RowCount - 2
                MoveNext()
            Next

        ElseIf Index <= 0 Then
             ' A zero or negative Index resets to the first row without any MoveNext.
             Rewind()
        Else
            Rewind()
            ' The range 0 To Index - 1 gives Index steps. For Index 3 the loop moves at i = 0, 1
            ' and 2, which leaves the cursor on the fourth row.
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Used by AddNew, Insert and Alter before any row is touched. A validation failure leaves the
    ''' data unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)
        ' Throw without an argument rethrows the same exception with its stack, so the caller sees
        ' the exception raised by ValidaDadosNotNull.
        Try
            ValidaDadosNotNull(objOfertaTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CodTerr_Of As String, _
                             ByVal Num_Of As Int16)
    End Sub

    ''' <summary>
    ''' For CodTerr_Of, Proposta_Of and UsrCad_Of, only Nothing counts as missing, so an empty
    ''' string passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)
        ' All missing fields are collected before anything is thrown, so one exception names them
        ' all. For example, with CodTerr_Of and UsrCad_Of missing, the list is
        ' "CodTerr_Of,UsrCad_Of,", including the trailing comma.
        Dim auxErro As String = ""
        Try
            ' A Nothing info object is not tested on its own. Reading its CodTerr_Of raises an
            ' exception, which the Catch rethrows before any list is built.
            If objOfertaTerrenoInfo.CodTerr_Of Is Nothing Then
                auxErro = auxErro & "CodTerr_Of,"
            End If
            ' Only CodTerr_Of, Proposta_Of, UsrCad_Of and DataCad_Of are checked. All other fields
            ' may be left at their defaults.
            If objOfertaTerrenoInfo.Proposta_Of Is Nothing Then
                auxErro = auxErro & "Proposta_Of,"
            End if
            If objOfertaTerrenoInfo.UsrCad_Of Is Nothing Then
                auxErro = auxErro & "UsrCad_Of,"
            End If
            ' DataCad_Of is a Date and can never be Nothing, so instead of a null test it is
            ' compared with the Date default value.
            If objOfertaTerrenoInfo.DataCad_Of = "#12:00:00 AM#" Then
                auxErro = auxErro & "DataCad_Of,"
            End If
            ' When the list is empty, nothing is thrown and ValidaDados returns normally to its
            ' caller.
            If auxErro <> "" Then
                ' An empty string goes in as the first argument and the comma-separated field list
                ' as the second.
                Throw New ExceptionValoresInvalidos("",auxErro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' This overload validates first, then copies every field from the info object into the current
    ''' or a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)
        ' Validation failure exits before RowCount is read, so neither a new row nor a search
        ' happens.
        Try
           ValidaDados(objOfertaTerrenoInfo)
           ' On an empty set a row is always added. Otherwise the loaded rows are searched by the
           ' key in the info object, and a new row is added only when no match is found.
           If Me.RowCount() =0 Then
               MyBase.AddNew()
           Else
               ' When the key is already loaded, no row is added; the assignments below overwrite
               ' the matching row in place. Calling this twice with the same key therefore leaves
               ' one row, not two.
               Me.FindByPrimaryKey(objOfertaTerrenoInfo)
               ' This EOF test is the only check made. When the view is past its end after the
               ' search, a new row is added.
               If Me.DefaultView.EOF Then
                    MyBase.AddNew()
               End If
           End If
           ' Key columns are written first, before the other fields, on either the new row or the
           ' found one.
           Me.CodTerr_Of = objOfertaTerrenoInfo.CodTerr_Of
           ' After the key, the rest of the fields are copied in the order of CreateParameters.
           Me.Num_Of = objOfertaTerrenoInfo.Num_Of
           Me.CodOfertante_Of = objOfertaTerrenoInfo.CodOfertante_Of
           Me.ValorMetro_Of = objOfertaTerrenoInfo.ValorMetro_Of
           ' ValidaDados has already rejected a Nothing Proposta_Of, so this value is never
           ' Nothing here.
           Me.Proposta_Of = objOfertaTerrenoInfo.Proposta_Of
           ' Observacao_Of, UsrAlt_Of and DataAlt_Of are the optional columns. A null in the
           ' source becomes a null here instead of the info object's default value being copied.
           If objOfertaTerrenoInfo.IsColumnNull(objOfertaTerrenoInfo.ColumnNames().Observacao_Of) Then
               ' The null is written on the row reached by the search or added just above, because
               ' SetColumnNull acts on the current row.
               SetColumnNull(objOfertaTerrenoInfo.ColumnNames().Observacao_Of)
           Else
               Me.Observacao_Of = objOfertaTerrenoInfo.Observacao_Of
           End If
           ' Byte fields are copied without a null test, so a null in the source would be copied
           ' as whatever the info object returns.
           Me.Aprovado_Of = objOfertaTerrenoInfo.Aprovado_Of
           Me.UsrCad_Of = objOfertaTerrenoInfo.UsrCad_Of
           ' DataCad_Of has passed the Date default check in validation before it is written here.
           Me.DataCad_Of = objOfertaTerrenoInfo.DataCad_Of
           If objOfertaTerrenoInfo.IsColumnNull(objOfertaTerrenoInfo.ColumnNames().UsrAlt_Of) Then
               SetColumnNull(objOfertaTerrenoInfo.ColumnNames().UsrAlt_Of)
           Else
               Me.UsrAlt_Of = objOfertaTerrenoInfo.UsrAlt_Of
           End If
           If objOfertaTerrenoInfo.IsColumnNull(objOfertaTerrenoInfo.ColumnNames().DataAlt_Of) Then
               SetColumnNull(objOfertaTerrenoInfo.ColumnNames().DataAlt_Of)
           Else
               Me.DataAlt_Of = objOfertaTerrenoInfo.DataAlt_Of
           End If
           ' The last three fields have no null test, in the same way as Aprovado_Of.
           Me.Anexos_Of = objOfertaTerrenoInfo.Anexos_Of
           Me.TipoProposta_Of = objOfertaTerrenoInfo.TipoProposta_Of
           Me.ValorProposta_Of = objOfertaTerrenoInfo.ValorProposta_Of
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the AddNew overload, no search of the loaded rows happens here. After validation, the
    ''' info object goes straight to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)
        Try
            ' Validation runs before the base Insert. An object that fails it never reaches the
            ' command.
            ValidaDados(objOfertaTerrenoInfo)
            ' The base Insert receives the caller's object itself. Nothing is copied into this
            ' entity's rows first.
            MyBase.Insert(objOfertaTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rows in memory are not searched or changed here. Only the base Alter receives the object.
    ''' </summary>
    Public Sub Alter(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)
        Try
            ' Same check as Insert: the four required fields must be present before the base Alter
            ' runs.
            ValidaDados(objOfertaTerrenoInfo)
          ' Runs only after ValidaDados returns without an exception.
          MyBase.Alter(objOfertaTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload builds a key-only info object and hands it to the info-object overload, so
    ''' both delete paths end in the same base delete and local cleanup.
    ''' </summary>
    Public Sub Delete(ByVal CodTerr_Of As String, _
                      ByVal Num_Of As Int16)
        Try
            ' Receives the same two key values that are then placed in the info object.
            ValidaDELETE(CodTerr_Of, Num_Of)
            ' Only the key fields are set; the other fields keep their defaults. ValidaDados is
            ' not called on this path, so a key-only object passes.
            Dim objOfertaTerrenoInfo As OfertaTerrenoInfo = New OfertaTerrenoInfo()
            objOfertaTerrenoInfo.CodTerr_Of = CodTerr_Of
            objOfertaTerrenoInfo.Num_Of = Num_Of
            ' Resolves to the overload that takes an OfertaTerrenoInfo, because that is the
            ' argument type.
            Me.Delete(objOfertaTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base delete runs first; the local rows are adjusted only after it returns without an
    ''' exception.
    ''' </summary>
    Public Sub Delete(ByVal objOfertaTerrenoInfo As OfertaTerrenoInfo)

		Dim campo As OfertaTerreno = New OfertaTerreno

        Try
            ValidaDELETE(objOfertaTerrenoInfo.CodTerr_Of, _
                         objOfertaTerrenoInfo.Num_Of)
            ' An exception here skips every local step, so the loaded rows stay as they were.
            MyBase.Delete(objOfertaTerrenoInfo)

            ' With no rows loaded there is nothing to remove locally, so position is neither saved
            ' nor restored.
            If Me.RowCount <> 0 Then
                ' Paired with RestaurarPosicaoFiltro below. Both calls run only when rows are
                ' loaded.
                Me.ArmazenarPosicaoEFiltro()
                ' The server-side delete is already done at this point; these steps only drop the
                ' same row from the rows held in memory, so the loaded set no longer shows it.
                ' Position and filter are saved first because FindByPrimaryKey moves the cursor
                ' and may change the view.
                Dim PkInfo = new OfertaTerrenoInfo
                ' The search uses a fresh object holding only the key, so the other fields of the
                ' caller's object play no part in finding the row.
                PkInfo.CodTerr_Of = objOfertaTerrenoInfo.CodTerr_Of
                PkInfo.Num_Of = objOfertaTerrenoInfo.Num_Of
                Me.FindByPrimaryKey(PkInfo)
                ' Fix para o Reload apos a remocao de um registro.
                If Not Me.DefaultView.EOF Then
                    ' Runs only when the search found the row, so the view is not asked to delete
                    ' past its end.
                    Me.DefaultView.Delete()
                    ' AcceptChanges right after the local Delete keeps the removal from being
                    ' treated as a pending change for a later save.
                    Me.AcceptChanges()
                End If
                ' Runs whether or not the row was found, so a missing row still leaves the
                ' position and filter as they were saved.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row only and never moves the cursor.
    ''' </summary>
    Public Function GetInfoData() As OfertaTerrenoInfo
        Dim objInfo As OfertaTerrenoInfo = New OfertaTerrenoInfo()
        ' EOF or BOF is true when there is no current data. In that case the returned object
        ' keeps all its default values.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            ' Key fields are copied first, in the same order as the rest of the class uses.
            objInfo.CodTerr_Of = Me.CodTerr_Of
            objInfo.Num_Of = Me.Num_Of
            objInfo.CodOfertante_Of = Me.CodOfertante_Of
            objInfo.ValorMetro_Of = Me.ValorMetro_Of
            ' Proposta_Of is copied without a null test, unlike the three optional columns.
            objInfo.Proposta_Of = Me.Proposta_Of
            ' For a null optional column, the matching field of the returned object is not
            ' assigned and keeps its default.
            If Not Me.IsColumnNull(ColumnNames.Observacao_Of) Then
               ' Assigned only for a non-null column, so the two states stay apart: a default
               ' value in the result means null here.
               objInfo.Observacao_Of = Me.Observacao_Of
            End If
            objInfo.Aprovado_Of = Me.Aprovado_Of
            objInfo.UsrCad_Of = Me.UsrCad_Of
            ' Copied directly, like UsrCad_Of, because both are required by validation.
            objInfo.DataCad_Of = Me.DataCad_Of
            If Not Me.IsColumnNull(ColumnNames.UsrAlt_Of) Then
               objInfo.UsrAlt_Of = Me.UsrAlt_Of
            End If
            If Not Me.IsColumnNull(ColumnNames.DataAlt_Of) Then
               objInfo.DataAlt_Of = Me.DataAlt_Of
            End If
            ' The Byte and Double fields at the end are copied without null tests.
            objInfo.Anexos_Of = Me.Anexos_Of
            objInfo.TipoProposta_Of = Me.TipoProposta_Of
            objInfo.ValorProposta_Of = Me.ValorProposta_Of
        End If
        Return objInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Hidden from COM. Each shared property supplies one ADO parameter whose name, without the @,
    ''' is also the column name used in the insert.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls the factory on every read; nothing is cached in this class. The
        ''' sizes here set the text limits: 20 for CodTerr_Of, 8 for user codes, 2000 for
        ''' Proposta_Of and Observacao_Of.
        ''' </summary>
        Public Shared ReadOnly Property CodTerr_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTerr_Of", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Of() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types: SmallInt, Int, TinyInt and DateTime.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Of", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int with size 0, the same pattern as the other fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property CodOfertante_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodOfertante_Of", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorMetro_Of() As UAUADODB.Parameter
            Get
                ' ValorMetro_Of and ValorProposta_Of are the only parameters given an ADO
                ' DataTypeEnum instead of an SqlDbType, along with an extra Short argument.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorMetro_Of", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

        Public Shared ReadOnly Property Proposta_Of() As UAUADODB.Parameter
            Get
                ' Proposta_Of and Observacao_Of are the two 2000-character text parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@Proposta_Of", SqlDbType.VarChar, 2000)
            End Get
        End Property

        Public Shared ReadOnly Property Observacao_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_Of", SqlDbType.VarChar, 2000)
            End Get
        End Property

        Public Shared ReadOnly Property Aprovado_Of() As UAUADODB.Parameter
            Get
                ' TinyInt with size 0, shared with Anexos_Of and TipoProposta_Of.
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_Of", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Of() As UAUADODB.Parameter
            Get
                ' UsrCad_Of and UsrAlt_Of are the two VarChar(8) parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Of", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Of() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, the same as DataAlt_Of.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Of", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Of", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Of", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Of", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProposta_Of() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProposta_Of", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorProposta_Of() As UAUADODB.Parameter
            Get
                ' Uses the same arguments as ValorMetro_Of: adDouble, 18 and CShort(6).
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProposta_Of", DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' This class returns the same names as the ColumnNames constants, but as properties on a
    ''' COM-visible class, while ColumnNames is hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class OfertaTerrenoColumnNames

        ''' <summary>
        ''' ComClass types need a public parameterless constructor so that COM clients can create
        ''' them.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Each property returns the same text as the matching ColumnNames constant.
        ''' </summary>
        Public ReadOnly Property CodTerr_Of() As String
            Get
                Return "CodTerr_Of"
            End Get
        End Property

        Public ReadOnly Property Num_Of() As String
            Get
                Return "Num_Of"
            End Get
        End Property

        Public ReadOnly Property CodOfertante_Of() As String
            Get
                Return "CodOfertante_Of"
            End Get
        End Property

        Public ReadOnly Property ValorMetro_Of() As String
            Get
                Return "ValorMetro_Of"
            End Get
        End Property

        Public ReadOnly Property Proposta_Of() As String
            Get
                Return "Proposta_Of"
            End Get
        End Property

        Public ReadOnly Property Observacao_Of() As String
            Get
                Return "Observacao_Of"
            End Get
        End Property

        Public ReadOnly Property Aprovado_Of() As String
            Get
                Return "Aprovado_Of"
            End Get
        End Property

        Public ReadOnly Property UsrCad_Of() As String
            Get
                Return "UsrCad_Of"
            End Get
        End Property

        Public ReadOnly Property DataCad_Of() As String
            Get
                Return "DataCad_Of"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Of() As String
            Get
                Return "UsrAlt_Of"
            End Get
        End Property

        Public ReadOnly Property DataAlt_Of() As String
            Get
                Return "DataAlt_Of"
            End Get
        End Property

        Public ReadOnly Property Anexos_Of() As String
            Get
                Return "Anexos_Of"
            End Get
        End Property

        Public ReadOnly Property TipoProposta_Of() As String
            Get
                Return "TipoProposta_Of"
            End Get
        End Property

        Public ReadOnly Property ValorProposta_Of() As String
            Get
                Return "ValorProposta_Of"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constant column names for .NET callers; they must stay identical to the
    ''' OfertaTerrenoColumnNames values and to the parameter names without the @.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class ColumnNames
        ''' <summary>
        ''' These constants key null tests, where and aggregate parameters, and, on the bare-name
        ''' path, join conditions, so a change here must match the parameter name without the @.
        ''' </summary>
        Public Const CodTerr_Of As String = "CodTerr_Of"
        Public Const Num_Of As String = "Num_Of"
        Public Const CodOfertante_Of As String = "CodOfertante_Of"
        Public Const ValorMetro_Of As String = "ValorMetro_Of"
        Public Const Proposta_Of As String = "Proposta_Of"
        Public Const Observacao_Of As String = "Observacao_Of"
        Public Const Aprovado_Of As String = "Aprovado_Of"
        Public Const UsrCad_Of As String = "UsrCad_Of"
        Public Const DataCad_Of As String = "DataCad_Of"
        Public Const UsrAlt_Of As String = "UsrAlt_Of"
        Public Const DataAlt_Of As String = "DataAlt_Of"
        Public Const Anexos_Of As String = "Anexos_Of"
        Public Const TipoProposta_Of As String = "TipoProposta_Of"
        Public Const ValorProposta_Of As String = "ValorProposta_Of"
    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' One slot per column. The slots are used only as the first argument of GetField in the typed
    ''' property accessors.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Every slot starts as Nothing. MyFields only stores the slots and never reads them
        ''' itself.
        ''' </summary>
        Private _CodTerr_Of As UAUADODB.Field
        Private _Num_Of As UAUADODB.Field
        Private _CodOfertante_Of As UAUADODB.Field
        Private _ValorMetro_Of As UAUADODB.Field
        Private _Proposta_Of As UAUADODB.Field
        Private _Observacao_Of As UAUADODB.Field
        Private _Aprovado_Of As UAUADODB.Field
        Private _UsrCad_Of As UAUADODB.Field
        Private _DataCad_Of As UAUADODB.Field
        Private _UsrAlt_Of As UAUADODB.Field
        Private _DataAlt_Of As UAUADODB.Field
        Private _Anexos_Of As UAUADODB.Field
        Private _TipoProposta_Of As UAUADODB.Field
        Private _ValorProposta_Of As UAUADODB.Field

        ''' <summary>
        ''' A plain get and set, so whatever is assigned is returned unchanged to the typed
        ''' properties.
        ''' </summary>
        Public Property CodTerr_Of() As UAUADODB.Field
            Get
                Return _CodTerr_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodTerr_Of = Value
            End Set
        End Property

        Public Property Num_Of() As UAUADODB.Field
            Get
                Return _Num_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_Of = Value
            End Set
        End Property

        Public Property CodOfertante_Of() As UAUADODB.Field
            Get
                Return _CodOfertante_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodOfertante_Of = Value
            End Set
        End Property

        Public Property ValorMetro_Of() As UAUADODB.Field
            Get
                Return _ValorMetro_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorMetro_Of = Value
            End Set
        End Property

        Public Property Proposta_Of() As UAUADODB.Field
            Get
                Return _Proposta_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Proposta_Of = Value
            End Set
        End Property

        Public Property Observacao_Of() As UAUADODB.Field
            Get
                Return _Observacao_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Observacao_Of = Value
            End Set
        End Property

        Public Property Aprovado_Of() As UAUADODB.Field
            Get
                Return _Aprovado_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Aprovado_Of = Value
            End Set
        End Property

        Public Property UsrCad_Of() As UAUADODB.Field
            Get
                Return _UsrCad_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_Of = Value
            End Set
        End Property

        Public Property DataCad_Of() As UAUADODB.Field
            Get
                Return _DataCad_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataCad_Of = Value
            End Set
        End Property

        Public Property UsrAlt_Of() As UAUADODB.Field
            Get
                Return _UsrAlt_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrAlt_Of = Value
            End Set
        End Property

        Public Property DataAlt_Of() As UAUADODB.Field
            Get
                Return _DataAlt_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataAlt_Of = Value
            End Set
        End Property

        Public Property Anexos_Of() As UAUADODB.Field
            Get
                Return _Anexos_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_Of = Value
            End Set
        End Property

        Public Property TipoProposta_Of() As UAUADODB.Field
            Get
                Return _TipoProposta_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoProposta_Of = Value
            End Set
        End Property

        Public Property ValorProposta_Of() As UAUADODB.Field
            Get
                Return _ValorProposta_Of
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorProposta_Of = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Hidden from COM. Where conditions are added to the owning entity's Query, either fresh on
    ''' each read through TearOff or cached per column through this class's properties.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity passed in supplies both the Query that receives conditions and the
        ''' QuerySource they are registered under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' One tear-off per clause, created on first read. It keeps a back reference to this clause
        ''' in order to reach its entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off reaches the entity only through this clause, by way of _clause._entity.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

#Region "WhereParameter TearOff's"
			''' <summary>
			''' Every read of a TearOff property builds a new WhereParameter and adds it to the
			''' query. Reading TearOff.Num_Of twice adds two conditions on Num_Of.
			''' </summary>
			Public ReadOnly Property CodTerr_Of() As WhereParameter
				Get
					' Operand.Equal is the starting operator given to every condition made here.
					Dim where As WhereParameter = new WhereParameter(ColumnNames.CodTerr_Of, Parameters.CodTerr_Of, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, which is
					' OfertaTerreno for this class.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Num_Of, Parameters.Num_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodOfertante_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.CodOfertante_Of, Parameters.CodOfertante_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorMetro_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.ValorMetro_Of, Parameters.ValorMetro_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Proposta_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Proposta_Of, Parameters.Proposta_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Observacao_Of, Parameters.Observacao_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Aprovado_Of, Parameters.Aprovado_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrCad_Of, Parameters.UsrCad_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_Of, Parameters.DataCad_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.UsrAlt_Of, Parameters.UsrAlt_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.DataAlt_Of, Parameters.DataAlt_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.Anexos_Of, Parameters.Anexos_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProposta_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.TipoProposta_Of, Parameters.TipoProposta_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProposta_Of() As WhereParameter
				Get
					Dim where As WhereParameter = new WhereParameter(ColumnNames.ValorProposta_Of, Parameters.ValorProposta_Of, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


#End Region

			''' <summary>
			''' The only state of the tear-off. It is set once by the constructor.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region

		''' <summary>
		''' These properties cache the TearOff result, so a column is added to the query only on the
		''' first read and later reads return that same parameter. This holds until
		''' WhereClauseReset.
		''' </summary>
		Public ReadOnly Property CodTerr_Of() As WhereParameter
			Get
				' A non-Nothing cache means the condition has already been added, so the TearOff
				' is not read again.
				If _CodTerr_Of_W Is Nothing Then
					_CodTerr_Of_W = TearOff.CodTerr_Of
				End If
				Return _CodTerr_Of_W
			End Get
		End Property

		Public ReadOnly Property Num_Of() As WhereParameter
			Get
				If _Num_Of_W Is Nothing Then
					_Num_Of_W = TearOff.Num_Of
				End If
				Return _Num_Of_W
			End Get
		End Property

		Public ReadOnly Property CodOfertante_Of() As WhereParameter
			Get
				If _CodOfertante_Of_W Is Nothing Then
					_CodOfertante_Of_W = TearOff.CodOfertante_Of
				End If
				Return _CodOfertante_Of_W
			End Get
		End Property

		Public ReadOnly Property ValorMetro_Of() As WhereParameter
			Get
				If _ValorMetro_Of_W Is Nothing Then
					_ValorMetro_Of_W = TearOff.ValorMetro_Of
				End If
				Return _ValorMetro_Of_W
			End Get
		End Property

		Public ReadOnly Property Proposta_Of() As WhereParameter
			Get
				If _Proposta_Of_W Is Nothing Then
					_Proposta_Of_W = TearOff.Proposta_Of
				End If
				Return _Proposta_Of_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Of() As WhereParameter
			Get
				If _Observacao_Of_W Is Nothing Then
					_Observacao_Of_W = TearOff.Observacao_Of
				End If
				Return _Observacao_Of_W
			End Get
		End Property

		Public ReadOnly Property Aprovado_Of() As WhereParameter
			Get
				If _Aprovado_Of_W Is Nothing Then
					_Aprovado_Of_W = TearOff.Aprovado_Of
				End If
				Return _Aprovado_Of_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Of() As WhereParameter
			Get
				If _UsrCad_Of_W Is Nothing Then
					_UsrCad_Of_W = TearOff.UsrCad_Of
				End If
				Return _UsrCad_Of_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Of() As WhereParameter
			Get
				If _DataCad_Of_W Is Nothing Then
					_DataCad_Of_W = TearOff.DataCad_Of
				End If
				Return _DataCad_Of_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Of() As WhereParameter
			Get
				If _UsrAlt_Of_W Is Nothing Then
					_UsrAlt_Of_W = TearOff.UsrAlt_Of
				End If
				Return _UsrAlt_Of_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Of() As WhereParameter
			Get
				If _DataAlt_Of_W Is Nothing Then
					_DataAlt_Of_W = TearOff.DataAlt_Of
				End If
				Return _DataAlt_Of_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Of() As WhereParameter
			Get
				If _Anexos_Of_W Is Nothing Then
					_Anexos_Of_W = TearOff.Anexos_Of
				End If
				Return _Anexos_Of_W
			End Get
		End Property

		Public ReadOnly Property TipoProposta_Of() As WhereParameter
			Get
				If _TipoProposta_Of_W Is Nothing Then
					_TipoProposta_Of_W = TearOff.TipoProposta_Of
				End If
				Return _TipoProposta_Of_W
			End Get
		End Property

		Public ReadOnly Property ValorProposta_Of() As WhereParameter
			Get
				If _ValorProposta_Of_W Is Nothing Then
					_ValorProposta_Of_W = TearOff.ValorProposta_Of
				End If
				Return _ValorProposta_Of_W
			End Get
		End Property

		''' <summary>
		''' The cached parameters and the query's where list are cleared together. If only the query
		''' were flushed, the cached properties would keep returning parameters that are no longer
		''' in the query and would never add them again.
		''' </summary>
		Public Sub WhereClauseReset()

			' Clearing the cache before the flush means the next read of any property adds a fresh
			' condition.
			_CodTerr_Of_W = Nothing
			_Num_Of_W = Nothing
			_CodOfertante_Of_W = Nothing
			_ValorMetro_Of_W = Nothing
			_Proposta_Of_W = Nothing
			_Observacao_Of_W = Nothing
			_Aprovado_Of_W = Nothing
			_UsrCad_Of_W = Nothing
			_DataCad_Of_W = Nothing
			_UsrAlt_Of_W = Nothing
			_DataAlt_Of_W = Nothing
			_Anexos_Of_W = Nothing
			_TipoProposta_Of_W = Nothing
			_ValorProposta_Of_W = Nothing
			' Empties the where list of the whole query, not only the conditions added through
			' this clause.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' One cached where parameter per column. Each stays Nothing until its property is first
		''' read.
		''' </summary>
		Private _CodTerr_Of_W As WhereParameter = Nothing
		Private _Num_Of_W As WhereParameter = Nothing
		Private _CodOfertante_Of_W As WhereParameter = Nothing
		Private _ValorMetro_Of_W As WhereParameter = Nothing
		Private _Proposta_Of_W As WhereParameter = Nothing
		Private _Observacao_Of_W As WhereParameter = Nothing
		Private _Aprovado_Of_W As WhereParameter = Nothing
		Private _UsrCad_Of_W As WhereParameter = Nothing
		Private _DataCad_Of_W As WhereParameter = Nothing
		Private _UsrAlt_Of_W As WhereParameter = Nothing
		Private _DataAlt_Of_W As WhereParameter = Nothing
		Private _Anexos_Of_W As WhereParameter = Nothing
		Private _TipoProposta_Of_W As WhereParameter = Nothing
		Private _ValorProposta_Of_W As WhereParameter = Nothing
		''' <summary>
		''' Set only by the constructor. It gives access to both Query and QuerySource.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' The clause is created on first read and kept, so conditions added through it build up on
    ''' this entity's query until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Hidden from COM. It mirrors WhereClause, but its parameters go to the query's aggregate list
    ''' and are not tied to a QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public Class AggregateClause

        ''' <summary>
        ''' The entity's Query receives every aggregate parameter added through this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Created once per clause and kept for its lifetime.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' As with the where tear-offs, each read adds another aggregate parameter to the query;
		''' the cached properties of AggregateClause avoid this.
		''' </summary>
		Public ReadOnly Property CodTerr_Of() As AggregateParameter
			Get
				' No operand is given here, unlike the where parameters, and AddAggregateParameter
				' receives no table name.
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CodTerr_Of, Parameters.CodTerr_Of)
				' Each read appends another parameter, so reading the same tear-off property twice
				' aggregates that column twice.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Num_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Num_Of, Parameters.Num_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodOfertante_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.CodOfertante_Of, Parameters.CodOfertante_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorMetro_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValorMetro_Of, Parameters.ValorMetro_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Proposta_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Proposta_Of, Parameters.Proposta_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Observacao_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Observacao_Of, Parameters.Observacao_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Aprovado_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Aprovado_Of, Parameters.Aprovado_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrCad_Of, Parameters.UsrCad_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataCad_Of, Parameters.DataCad_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.UsrAlt_Of, Parameters.UsrAlt_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.DataAlt_Of, Parameters.DataAlt_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.Anexos_Of, Parameters.Anexos_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoProposta_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.TipoProposta_Of, Parameters.TipoProposta_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorProposta_Of() As AggregateParameter
			Get
				Dim where As AggregateParameter = new AggregateParameter(ColumnNames.ValorProposta_Of, Parameters.ValorProposta_Of)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


#End Region

			Private _clause as AggregateClause
		End Class
#End Region

		''' <summary>
		''' The first read adds the parameter to the query and caches it. Later reads return that
		''' same object.
		''' </summary>
		Public ReadOnly Property CodTerr_Of() As AggregateParameter
			Get
				If _CodTerr_Of_W Is Nothing Then
					_CodTerr_Of_W = TearOff.CodTerr_Of
				End If
				Return _CodTerr_Of_W
			End Get
		End Property

		Public ReadOnly Property Num_Of() As AggregateParameter
			Get
				If _Num_Of_W Is Nothing Then
					_Num_Of_W = TearOff.Num_Of
				End If
				Return _Num_Of_W
			End Get
		End Property

		Public ReadOnly Property CodOfertante_Of() As AggregateParameter
			Get
				If _CodOfertante_Of_W Is Nothing Then
					_CodOfertante_Of_W = TearOff.CodOfertante_Of
				End If
				Return _CodOfertante_Of_W
			End Get
		End Property

		Public ReadOnly Property ValorMetro_Of() As AggregateParameter
			Get
				If _ValorMetro_Of_W Is Nothing Then
					_ValorMetro_Of_W = TearOff.ValorMetro_Of
				End If
				Return _ValorMetro_Of_W
			End Get
		End Property

		Public ReadOnly Property Proposta_Of() As AggregateParameter
			Get
				If _Proposta_Of_W Is Nothing Then
					_Proposta_Of_W = TearOff.Proposta_Of
				End If
				Return _Proposta_Of_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Of() As AggregateParameter
			Get
				If _Observacao_Of_W Is Nothing Then
					_Observacao_Of_W = TearOff.Observacao_Of
				End If
				Return _Observacao_Of_W
			End Get
		End Property

		Public ReadOnly Property Aprovado_Of() As AggregateParameter
			Get
				If _Aprovado_Of_W Is Nothing Then
					_Aprovado_Of_W = TearOff.Aprovado_Of
				End If
				Return _Aprovado_Of_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_Of() As AggregateParameter
			Get
				If _UsrCad_Of_W Is Nothing Then
					_UsrCad_Of_W = TearOff.UsrCad_Of
				End If
				Return _UsrCad_Of_W
			End Get
		End Property

		Public ReadOnly Property DataCad_Of() As AggregateParameter
			Get
				If _DataCad_Of_W Is Nothing Then
					_DataCad_Of_W = TearOff.DataCad_Of
				End If
				Return _DataCad_Of_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Of() As AggregateParameter
			Get
				If _UsrAlt_Of_W Is Nothing Then
					_UsrAlt_Of_W = TearOff.UsrAlt_Of
				End If
				Return _UsrAlt_Of_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Of() As AggregateParameter
			Get
				If _DataAlt_Of_W Is Nothing Then
					_DataAlt_Of_W = TearOff.DataAlt_Of
				End If
				Return _DataAlt_Of_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Of() As AggregateParameter
			Get
				If _Anexos_Of_W Is Nothing Then
					_Anexos_Of_W = TearOff.Anexos_Of
				End If
				Return _Anexos_Of_W
			End Get
		End Property

		Public ReadOnly Property TipoProposta_Of() As AggregateParameter
			Get
				If _TipoProposta_Of_W Is Nothing Then
					_TipoProposta_Of_W = TearOff.TipoProposta_Of
				End If
				Return _TipoProposta_Of_W
			End Get
		End Property

		Public ReadOnly Property ValorProposta_Of() As AggregateParameter
			Get
				If _ValorProposta_Of_W Is Nothing Then
					_ValorProposta_Of_W = TearOff.ValorProposta_Of
				End If
				Return _ValorProposta_Of_W
			End Get
		End Property

		''' <summary>
		''' The cache and the query's aggregate list must be cleared together, for the same reason
		''' as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing the cache first means the next read adds a new aggregate parameter.
		_CodTerr_Of_W = Nothing
		_Num_Of_W = Nothing
		_CodOfertante_Of_W = Nothing
		_ValorMetro_Of_W = Nothing
		_Proposta_Of_W = Nothing
		_Observacao_Of_W = Nothing
		_Aprovado_Of_W = Nothing
		_UsrCad_Of_W = Nothing
		_DataCad_Of_W = Nothing
		_UsrAlt_Of_W = Nothing
		_DataAlt_Of_W = Nothing
		_Anexos_Of_W = Nothing
		_TipoProposta_Of_W = Nothing
		_ValorProposta_Of_W = Nothing
			' Empties the aggregate list of the whole query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' One cached aggregate parameter per column, Nothing until first read or after
		''' AggregateClauseReset.
		''' </summary>
		Private _CodTerr_Of_W As AggregateParameter = Nothing
		Private _Num_Of_W As AggregateParameter = Nothing
		Private _CodOfertante_Of_W As AggregateParameter = Nothing
		Private _ValorMetro_Of_W As AggregateParameter = Nothing
		Private _Proposta_Of_W As AggregateParameter = Nothing
		Private _Observacao_Of_W As AggregateParameter = Nothing
		Private _Aprovado_Of_W As AggregateParameter = Nothing
		Private _UsrCad_Of_W As AggregateParameter = Nothing
		Private _DataCad_Of_W As AggregateParameter = Nothing
		Private _UsrAlt_Of_W As AggregateParameter = Nothing
		Private _DataAlt_Of_W As AggregateParameter = Nothing
		Private _Anexos_Of_W As AggregateParameter = Nothing
		Private _TipoProposta_Of_W As AggregateParameter = Nothing
		Private _ValorProposta_Of_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first read and kept; aggregate parameters build up until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Hidden from COM. It wraps one JoinParameter from the query's list of joins and keeps its own
    ''' cache of conditions on top of the conditions that JoinParameter holds.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinClause
		''' <summary>
		''' The JoinParameter is shared with the query, so conditions and result columns added
		''' through this clause change the query itself.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
		    _joinparameter = JParameter
		End Sub
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' The tear-off works directly on the same JoinParameter, not on this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

#Region "JoinParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(false)> _
        Public Class TearOffJoinParameter

			''' <summary>
			''' The parameter is named clause but holds the JoinParameter, which owns the
			''' JoinConditions dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

#Region "JoinParameter TearOff's"
			''' <summary>
			''' Unlike the where and aggregate tear-offs, these look up an existing condition by
			''' column name first. Repeated reads return one shared JoinCondition and add nothing
			''' more to the join.
			''' </summary>
			Public ReadOnly Property CodTerr_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    ' The lookup uses the bare column name, the same string passed as the first
                    ' argument of the new condition.
                    If _clause.JoinConditions.ContainsKey("CodTerr_Of") Then
                        where = _clause.JoinConditions("CodTerr_Of")
                    Else
                        ' The condition is tied to the OfertaTerreno table by the last argument,
                        ' and it uses equality unless the caller changes it.
                        where = new JoinCondition("CodTerr_Of", Parameters.CodTerr_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property Num_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_Of") Then
                        where = _clause.JoinConditions("Num_Of")
                    Else
                        ' Same pattern as CodTerr_Of, with Num_Of's SmallInt parameter.
                        where = new JoinCondition("Num_Of", Parameters.Num_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property CodOfertante_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodOfertante_Of") Then
                        where = _clause.JoinConditions("CodOfertante_Of")
                    Else
                        where = new JoinCondition("CodOfertante_Of", Parameters.CodOfertante_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property ValorMetro_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorMetro_Of") Then
                        where = _clause.JoinConditions("ValorMetro_Of")
                    Else
                        where = new JoinCondition("ValorMetro_Of", Parameters.ValorMetro_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property Proposta_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Proposta_Of") Then
                        where = _clause.JoinConditions("Proposta_Of")
                    Else
                        where = new JoinCondition("Proposta_Of", Parameters.Proposta_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Observacao_Of") Then
                        where = _clause.JoinConditions("Observacao_Of")
                    Else
                        where = new JoinCondition("Observacao_Of", Parameters.Observacao_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property Aprovado_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Aprovado_Of") Then
                        where = _clause.JoinConditions("Aprovado_Of")
                    Else
                        where = new JoinCondition("Aprovado_Of", Parameters.Aprovado_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_Of") Then
                        where = _clause.JoinConditions("UsrCad_Of")
                    Else
                        where = new JoinCondition("UsrCad_Of", Parameters.UsrCad_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_Of") Then
                        where = _clause.JoinConditions("DataCad_Of")
                    Else
                        where = new JoinCondition("DataCad_Of", Parameters.DataCad_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_Of") Then
                        where = _clause.JoinConditions("UsrAlt_Of")
                    Else
                        where = new JoinCondition("UsrAlt_Of", Parameters.UsrAlt_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_Of") Then
                        where = _clause.JoinConditions("DataAlt_Of")
                    Else
                        where = new JoinCondition("DataAlt_Of", Parameters.DataAlt_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Anexos_Of") Then
                        where = _clause.JoinConditions("Anexos_Of")
                    Else
                        where = new JoinCondition("Anexos_Of", Parameters.Anexos_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property TipoProposta_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoProposta_Of") Then
                        where = _clause.JoinConditions("TipoProposta_Of")
                    Else
                        where = new JoinCondition("TipoProposta_Of", Parameters.TipoProposta_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

			Public ReadOnly Property ValorProposta_Of() As JoinCondition
				Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValorProposta_Of") Then
                        where = _clause.JoinConditions("ValorProposta_Of")
                    Else
                        where = new JoinCondition("ValorProposta_Of", Parameters.ValorProposta_Of, "", WhereParameter.Operand.Equal, False, Nothing, "OfertaTerreno")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
				End Get
			End Property

#End Region

			Private _clause as JoinParameter
		End Class
#End Region

        ''' <summary>
        ''' This adds a column from the joined table to the result, in addition to this table's
        ''' columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column is passed on by name, so it must exist on the joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' This clears only the columns taken from the joined table; join conditions stay in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only derived classes can clear conditions. It empties the shared
        ''' conditions and this clause's cache together, so no cached property returns a condition
        ''' that has been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodTerr_Of_J = Nothing
            _Num_Of_J = Nothing
            _CodOfertante_Of_J = Nothing
            _ValorMetro_Of_J = Nothing
            _Proposta_Of_J = Nothing
            _Observacao_Of_J = Nothing
            _Aprovado_Of_J = Nothing
            _UsrCad_Of_J = Nothing
            _DataCad_Of_J = Nothing
            _UsrAlt_Of_J = Nothing
            _DataAlt_Of_J = Nothing
            _Anexos_Of_J = Nothing
            _TipoProposta_Of_J = Nothing
            _ValorProposta_Of_J = Nothing
        End Sub

#Region "JoinCondition AddJoinCondition"
        ''' <summary>
        ''' Links a column of this join to a parameter. Repeated calls for the same resulting column
        ''' name return one condition.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause _
                                              , ByVal ColumnParameter As UAUADODB.Parameter, _
                                              Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim result As JoinCondition

            Dim ColumnName As String
            ' With no FromJoinClause, the bare name is used: a parameter named @Num_Of gives the
            ' key Num_Of.
            If (FromJoinClause Is Nothing)
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Both the alias and the column are wrapped in brackets, and the leading @ of the
                ' parameter name is removed to get the column.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A second call with the same column name returns the existing condition, and the
            ' Operand passed this time has no effect.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                result = _joinparameter.JoinConditions(ColumnName)
            Else
                ' The last argument is Nothing here, where the tear-offs pass "OfertaTerreno".
                result = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If

            Return result
        End Function
#End Region



        ''' <summary>
        ''' The cached JoinCondition lives only as long as this JoinClause. A fresh JoinClause from
        ''' JoinsProxy re-reads the condition from the JoinParameter.
        ''' </summary>
        Public ReadOnly Property CodTerr_Of() As JoinCondition
            Get
                ' The first read goes through the tear-off, which itself reuses any condition the
                ' JoinParameter already holds under this name.
                If _CodTerr_Of_J Is Nothing Then
                    _CodTerr_Of_J = TearOff.CodTerr_Of
                End If
                Return _CodTerr_Of_J
            End Get
        End Property

        Public ReadOnly Property Num_Of() As JoinCondition
            Get
                If _Num_Of_J Is Nothing Then
                    _Num_Of_J = TearOff.Num_Of
                End If
                Return _Num_Of_J
            End Get
        End Property

        Public ReadOnly Property CodOfertante_Of() As JoinCondition
            Get
                If _CodOfertante_Of_J Is Nothing Then
                    _CodOfertante_Of_J = TearOff.CodOfertante_Of
                End If
                Return _CodOfertante_Of_J
            End Get
        End Property

        Public ReadOnly Property ValorMetro_Of() As JoinCondition
            Get
                If _ValorMetro_Of_J Is Nothing Then
                    _ValorMetro_Of_J = TearOff.ValorMetro_Of
                End If
                Return _ValorMetro_Of_J
            End Get
        End Property

        Public ReadOnly Property Proposta_Of() As JoinCondition
            Get
                If _Proposta_Of_J Is Nothing Then
                    _Proposta_Of_J = TearOff.Proposta_Of
                End If
                Return _Proposta_Of_J
            End Get
        End Property

        Public ReadOnly Property Observacao_Of() As JoinCondition
            Get
                If _Observacao_Of_J Is Nothing Then
                    _Observacao_Of_J = TearOff.Observacao_Of
                End If
                Return _Observacao_Of_J
            End Get
        End Property

        Public ReadOnly Property Aprovado_Of() As JoinCondition
            Get
                If _Aprovado_Of_J Is Nothing Then
                    _Aprovado_Of_J = TearOff.Aprovado_Of
                End If
                Return _Aprovado_Of_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Of() As JoinCondition
            Get
                If _UsrCad_Of_J Is Nothing Then
                    _UsrCad_Of_J = TearOff.UsrCad_Of
                End If
                Return _UsrCad_Of_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Of() As JoinCondition
            Get
                If _DataCad_Of_J Is Nothing Then
                    _DataCad_Of_J = TearOff.DataCad_Of
                End If
                Return _DataCad_Of_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_Of() As JoinCondition
            Get
                If _UsrAlt_Of_J Is Nothing Then
                    _UsrAlt_Of_J = TearOff.UsrAlt_Of
                End If
                Return _UsrAlt_Of_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_Of() As JoinCondition
            Get
                If _DataAlt_Of_J Is Nothing Then
                    _DataAlt_Of_J = TearOff.DataAlt_Of
                End If
                Return _DataAlt_Of_J
            End Get
        End Property

        Public ReadOnly Property Anexos_Of() As JoinCondition
            Get
                If _Anexos_Of_J Is Nothing Then
                    _Anexos_Of_J = TearOff.Anexos_Of
                End If
                Return _Anexos_Of_J
            End Get
        End Property

        Public ReadOnly Property TipoProposta_Of() As JoinCondition
            Get
                If _TipoProposta_Of_J Is Nothing Then
                    _TipoProposta_Of_J = TearOff.TipoProposta_Of
                End If
                Return _TipoProposta_Of_J
            End Get
        End Property

        Public ReadOnly Property ValorProposta_Of() As JoinCondition
            Get
                If _ValorProposta_Of_J Is Nothing Then
                    _ValorProposta_Of_J = TearOff.ValorProposta_Of
                End If
                Return _ValorProposta_Of_J
            End Get
        End Property


        ''' <summary>
        ''' Cached conditions for this JoinClause only. They are Nothing until first read or after
        ''' ClearJoinConditions.
        ''' </summary>
        Private _CodTerr_Of_J As JoinCondition = Nothing
        Private _Num_Of_J As JoinCondition = Nothing
        Private _CodOfertante_Of_J As JoinCondition = Nothing
        Private _ValorMetro_Of_J As JoinCondition = Nothing
        Private _Proposta_Of_J As JoinCondition = Nothing
        Private _Observacao_Of_J As JoinCondition = Nothing
        Private _Aprovado_Of_J As JoinCondition = Nothing
        Private _UsrCad_Of_J As JoinCondition = Nothing
        Private _DataCad_Of_J As JoinCondition = Nothing
        Private _UsrAlt_Of_J As JoinCondition = Nothing
        Private _DataAlt_Of_J As JoinCondition = Nothing
        Private _Anexos_Of_J As JoinCondition = Nothing
        Private _TipoProposta_Of_J As JoinCondition = Nothing
        Private _ValorProposta_Of_J As JoinCondition = Nothing


	End Class

    ''' <summary>
    ''' Hidden from COM. It inherits the query's join list and only changes how a join is fetched by
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' A new JoinClause is built on every read, so conditions cached in one JoinClause are not
		''' shared with the next. Because of the ContainsKey lookups, the underlying JoinParameter
		''' still holds only one condition per column name. An unknown alias returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
                ' Contains is checked first, so an unknown alias returns Nothing instead of
                ' reaching the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    ' Wraps the stored JoinParameter in a new JoinClause. That clause's cache
                    ' starts empty on every read.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
			End Get
		End Property
	End Class

		''' <summary>
		''' The proxy is created once and registered with the query only on that first read. Later
		''' reads return the same object, which is already known to the query.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
            Get
                ' The first read creates the proxy and registers it with the query. Later reads
                ' skip both steps.
                If _joins Is Nothing Then
                    _joins = New JoinsProxy()
                    ' Registration happens once. Joins added through the returned proxy are
                    ' therefore seen by the query that builds the statement.
                    Query.SetJoins(_joins)
                End If
                Return _joins
            End Get
        End Property

#End Region

	End Class
