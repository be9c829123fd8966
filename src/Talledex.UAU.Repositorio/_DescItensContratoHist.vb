' Maps the discount-item history table onto a row-set entity: each of its 16 columns has a typed
' property and a string property, plus a Parameters entry named "@" and the column name.
' CreateParameters appends those parameters in one fixed order, and the insert and update commands
' take their column lists and SQL text from that collection. The delete command and
' LoadByPrimaryKey use only the five key parameters, in the order Empresa, Contrato, NumHist,
' Item, Cod. Where, Aggregate and Joins are builders created once per entity on first read; their
' per-column properties hand out cached conditions, made through tear-off classes, that stay in
' the entity's Query until the matching reset. The Info-based AddNew, Insert, Alter and Delete run
' their checks first and then call the base class, and Delete also removes the matching loaded
' row. Key arguments of the public methods arrive in the alphabetical order of
' GetPrimaryKeyFields, which differs from the order in which the parameters are appended.
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

''' <summary>
''' Base entity for the discount-item history table. It provides typed and string access per column,
''' the Where, Aggregate and Joins builders, and the insert, update and delete commands. The key has
''' five columns: Cod, Contrato, Empresa, Item and NumHist. MustInherit, so it is used through a
''' derived class.
''' </summary>
Public MustInherit Class _DescItensContratoHist
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and delete
    ''' commands. Every where condition added through Where is also registered under it.
    ''' </summary>
    Public Sub New()
        ' The name is stored without brackets. LoadByPrimaryKey and the three commands add the
        ' brackets themselves, while LoadAll concatenates it bare. The join tear-off does not read
        ' this property and carries the same table name as a literal, so renaming the table means
        ' changing both places.
        Me.QuerySource = "DescItensContratoHist"
    End Sub

    ''' <summary>
    ''' Forwards to the base with no change. The AddNew overload that takes an Info calls
    ''' MyBase.AddNew directly, so it reaches the base method without passing through this override
    ''' or any override that a derived class puts on it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with no filter. parameters stays Nothing because the SELECT takes none.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' The result is the Boolean that LoadFromSql returns. With the constructor's QuerySource
        ' the text is "SELECT * FROM DescItensContratoHist", the one SQL text in this class where
        ' the table name is not wrapped in brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row with this five-part key. The arguments arrive in the alphabetical order of
    ''' GetPrimaryKeyFields. They are added to the dictionary in the order Empresa, Contrato,
    ''' NumHist, Item, Cod, the same order GetDeleteCommand appends them.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_DescIHist As String, ByVal Contrato_descIHist As Integer, ByVal Empresa_descIHist As Short, ByVal Item_descIHist As Short, ByVal NumHist_DescIHist As Integer) As Boolean

        ' ListDictionary enumerates its entries in the order they were added, so the Add calls
        ' below set the order in which CriaDeclaracaoParametros and LoadFromSql see the five
        ' parameters. That is the command key order, not the alphabetical order of this method's
        ' arguments.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim pk As String = ""
        ' Each entry pairs a parameter object with the argument of the same column. The Short
        ' arguments Empresa and Item therefore meet SmallInt parameters, Contrato and NumHist meet
        ' Int parameters, and the String Cod meets a VarChar of size 5.
        parameters.Add(_DescItensContratoHist.Parameters.Empresa_descIHist, Empresa_descIHist)
        parameters.Add(_DescItensContratoHist.Parameters.Contrato_descIHist, Contrato_descIHist)
        parameters.Add(_DescItensContratoHist.Parameters.NumHist_DescIHist, NumHist_DescIHist)
        parameters.Add(_DescItensContratoHist.Parameters.Item_descIHist, Item_descIHist)
        parameters.Add(_DescItensContratoHist.Parameters.Cod_DescIHist, Cod_DescIHist)
        ' The text built from the parameters starts sql, and the SELECT is appended after it.
        Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' {0} receives QuerySource inside brackets and {1} the condition text. The brackets keep
        ' the table name a single identifier in the statement.
        Dim column1 As String = "SELECT * FROM [{0}] WHERE {1}"
        ' pk is still "" here, so the format leaves nothing after WHERE. The key condition is
        ' added in the return statement, once pk holds GetWherePrimaryKey. If pk were assigned
        ' before this format, the condition would appear twice.
        sql = sql + String.Format(column1, Me.QuerySource, pk)
        pk = Me.GetWherePrimaryKey
        ' The text sent is the parameter declaration, then "SELECT * FROM [DescItensContratoHist]
        ' WHERE ", then the key condition. The trailing + "" adds nothing. The same five-entry
        ' dictionary is passed with it, and the Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql(sql + pk + "", parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is Nothing until that function first runs and then
    ''' holds one instance for the life of the entity.
    ''' </summary>
    Private _columnNamesCOM As DescItensContratoHistColumnNames

    ''' <summary>
    ''' Created on first call and then reused. The object holds only constant strings, so one
    ''' instance serves every caller.
    ''' </summary>
    Public Function ColumnNamesCOM() As DescItensContratoHistColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New DescItensContratoHistColumnNames
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"

    ''' <summary>
    ''' Each typed property goes through GetField with both its slot in fields and its column name.
    ''' The base Get/Set pair matches the column type: Short here, matching the SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_descIHist() As Short
        Get
            ' The first argument is this column's slot in MyFields and the second is its column
            ' name. Every property in this region passes the slot and the name of the same column,
            ' and a new column must keep that pairing in both its getter and its setter.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_descIHist, "Empresa_descIHist"))
        End Get
        Set(ByVal Value As Short)
            ' The setter reaches the Field through the same GetField call as the getter, so a
            ' value written here is the value read back by the getter above and by
            ' s_Empresa_descIHist.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_descIHist, "Empresa_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_descIHist() As Integer
        Get
            ' Contrato is Integer in the entity, matching its Int parameter. It is the second key
            ' parameter in LoadByPrimaryKey, in GetDeleteCommand and in CreateParameters, but the
            ' second argument only by chance of the alphabetical order.
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_descIHist, "Contrato_descIHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_descIHist, "Contrato_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property NumHist_DescIHist() As Integer
        Get
            ' NumHist is the third key parameter in the commands but the last key name in
            ' GetPrimaryKeyFields, since that list is alphabetical. It is the fifth and last
            ' argument of LoadByPrimaryKey and the key-based Delete.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumHist_DescIHist, "NumHist_DescIHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumHist_DescIHist, "NumHist_DescIHist"), Value)
        End Set
    End Property

    Public Overridable Property Item_descIHist() As Short
        Get
            ' Item is Short, like Empresa. Both map to SmallInt parameters, and their string
            ' properties convert through the Short helpers rather than the Integer ones.
            Return MyBase.GetShort(MyBase.GetField(fields.Item_descIHist, "Item_descIHist"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Item_descIHist, "Item_descIHist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Cod_DescIHist is the only key column of a reference type, and its parameter is VarChar of
    ''' size 5.
    ''' </summary>
    Public Overridable Property Cod_DescIHist() As String
        Get
            ' Cod is the one key column that ValidaDadosNotNull tests, and it is the first
            ' argument of LoadByPrimaryKey and of the key-based Delete, although the commands
            ' append it fifth.
            Return MyBase.GetString(MyBase.GetField(fields.Cod_DescIHist, "Cod_DescIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_DescIHist, "Cod_DescIHist"), Value)
        End Set
    End Property

    Public Overridable Property Taxa_descIHist() As Double
        Get
            ' Taxa is the first non-key column. AddNew writes it only when the Info's column is
            ' not null, and GetInfoData reads it only when the row's column is not null, so on
            ' those two paths a null never passes through this Double property.
            Return MyBase.GetDouble(MyBase.GetField(fields.Taxa_descIHist, "Taxa_descIHist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Taxa_descIHist, "Taxa_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property DtCriacao_descIHist() As DateTime
        Get
            ' DateTime column. Its string form is produced and parsed by the base DateTime helpers
            ' used in s_DtCriacao_descIHist, so the text format is decided there and not in this
            ' class.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_descIHist, "DtCriacao_descIHist"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_descIHist, "DtCriacao_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property Venc_descIHist() As String
        Get
            ' The getter and setter pass text to the base unchanged. No trimming and no length
            ' check against the parameter size are done in this class, so any limit on the text
            ' applies further down.
            Return MyBase.GetString(MyBase.GetField(fields.Venc_descIHist, "Venc_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Venc_descIHist, "Venc_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property ItemProc_descIHist() As String
        Get
            ' ItemProc is the ninth parameter appended by CreateParameters, so it is the ninth
            ' bracketed column and the ninth "?" of the INSERT built from that collection.
            Return MyBase.GetString(MyBase.GetField(fields.ItemProc_descIHist, "ItemProc_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ItemProc_descIHist, "ItemProc_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property Forn_descIHist() As Integer
        Get
            ' Forn is an Integer non-key column, appended tenth by CreateParameters. Its string
            ' property uses the same Integer helpers as Contrato and NumHist.
            Return MyBase.GetInteger(MyBase.GetField(fields.Forn_descIHist, "Forn_descIHist"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Forn_descIHist, "Forn_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property CAP_descIHist() As String
        Get
            ' Through this typed property an empty string is stored as a value. Only
            ' s_CAP_descIHist turns "" into DB null, so the two properties treat the same input
            ' differently.
            Return MyBase.GetString(MyBase.GetField(fields.CAP_descIHist, "CAP_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAP_descIHist, "CAP_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property Quem_descIHist() As String
        Get
            ' Quem is appended twelfth by CreateParameters. Because the INSERT markers bind by
            ' position, its value reaches the twelfth column of the statement.
            Return MyBase.GetString(MyBase.GetField(fields.Quem_descIHist, "Quem_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Quem_descIHist, "Quem_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property CodigoCmf_descIHist() As String
        Get
            ' CodigoCmf is a non-key string column. AddNew and GetInfoData both test it with
            ' IsColumnNull before copying, so a DB null is kept as null on those paths instead of
            ' being read as text.
            Return MyBase.GetString(MyBase.GetField(fields.CodigoCmf_descIHist, "CodigoCmf_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodigoCmf_descIHist, "CodigoCmf_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property ChqNominal_descIHist() As String
        Get
            ' ChqNominal has the largest parameter size of the string columns. Its value is passed
            ' through as given, like the other string columns.
            Return MyBase.GetString(MyBase.GetField(fields.ChqNominal_descIHist, "ChqNominal_descIHist"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChqNominal_descIHist, "ChqNominal_descIHist"), Value)
        End Set
    End Property

    Public Overridable Property Valor_descIHist() As Double
        Get
            ' Valor is Double like Taxa. Both go through GetDouble and SetDouble and both have
            ' adDouble parameters built with the extra arguments 18 and 6.
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_descIHist, "Valor_descIHist"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_descIHist, "Valor_descIHist"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column, bound through a Bit parameter.
    ''' </summary>
    Public Overridable Property FornProcPrincipal_DescIHist() As Boolean
        Get
            ' This is the last of the 16 parameters in CreateParameters, so it is the final column
            ' and the final "?" of the INSERT, and the last column GetInfoData copies.
            Return MyBase.GetBoolean(MyBase.GetField(fields.FornProcPrincipal_DescIHist, "FornProcPrincipal_DescIHist"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.FornProcPrincipal_DescIHist, "FornProcPrincipal_DescIHist"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' The s_ properties map DB null to String.Empty and back. Reading a null gives "", and
    ''' assigning "" stores null instead of a value. Non-empty text is converted by the base
    ''' SetXAsString helper and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Empresa_descIHist() As String
        Get
            ' The null test names the column as text, while the value branch goes through the
            ' fields slot. Both must refer to Empresa_descIHist, and every s_ property below keeps
            ' that pairing.
            If Me.IsColumnNull("Empresa_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_descIHist, "Empresa_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to "", so assigning Nothing here also
            ' stores DB null instead of reaching SetShortAsString.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_descIHist")
            Else
                ' The converted value goes through the typed property, so this column is written
                ' in one place whichever of the two properties a caller uses.
                Me.Empresa_descIHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_descIHist() As String
        Get
            If Me.IsColumnNull("Contrato_descIHist") Then
                Return String.Empty
            Else
                ' A null column is reported as "" before any conversion is tried. Only a non-null
                ' value is turned into text by GetIntegerAsString.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_descIHist, "Contrato_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Contrato_descIHist")
            Else
                ' Same split as for Empresa: "" or Nothing means DB null, and any other text is
                ' converted by SetIntegerAsString and written through Contrato_descIHist.
                Me.Contrato_descIHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumHist_DescIHist() As String
        Get
            If Me.IsColumnNull("NumHist_DescIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumHist_DescIHist, "NumHist_DescIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumHist_DescIHist")
            Else
                Me.NumHist_DescIHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_descIHist() As String
        Get
            If Me.IsColumnNull("Item_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_descIHist, "Item_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Item_descIHist")
            Else
                Me.Item_descIHist = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The typed Cod_DescIHist keeps "" as a value, while this property turns "" into DB null.
    ''' </summary>
    Public Overridable Property s_Cod_DescIHist() As String
        Get
            If Me.IsColumnNull("Cod_DescIHist") Then
                Return String.Empty
            Else
                ' For a string column the AsString helpers are still used, so the read path has
                ' the same shape as the numeric properties: null test first, helper second.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_DescIHist, "Cod_DescIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cod_DescIHist")
            Else
                ' Only an exact empty string becomes null. Text of one space, " ", is not equal to
                ' String.Empty, so it is stored as a value through Cod_DescIHist.
                Me.Cod_DescIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Taxa_descIHist() As String
        Get
            If Me.IsColumnNull("Taxa_descIHist") Then
                Return String.Empty
            Else
                ' GetDoubleAsString decides the number format of the returned text. This property
                ' adds only the null case, which it reports as "".
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Taxa_descIHist, "Taxa_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Taxa_descIHist")
            Else
                ' Any text other than "" goes to SetDoubleAsString, and how decimal separators are
                ' read is decided there. Nothing is parsed in this property.
                Me.Taxa_descIHist = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtCriacao_descIHist() As String
        Get
            If Me.IsColumnNull("DtCriacao_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_descIHist, "DtCriacao_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtCriacao_descIHist")
            Else
                ' Date text is converted by SetDateTimeAsString and then written through the typed
                ' DateTime property, the same single write path the other s_ setters use.
                Me.DtCriacao_descIHist = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Venc_descIHist() As String
        Get
            If Me.IsColumnNull("Venc_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Venc_descIHist, "Venc_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Venc_descIHist")
            Else
                Me.Venc_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemProc_descIHist() As String
        Get
            If Me.IsColumnNull("ItemProc_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ItemProc_descIHist, "ItemProc_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ItemProc_descIHist")
            Else
                Me.ItemProc_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Forn_descIHist() As String
        Get
            If Me.IsColumnNull("Forn_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Forn_descIHist, "Forn_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Forn_descIHist")
            Else
                ' Forn uses the Integer helpers in both directions, like Contrato and NumHist. A
                ' DB null reads as "" and "" writes DB null.
                Me.Forn_descIHist = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CAP_descIHist() As String
        Get
            If Me.IsColumnNull("CAP_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CAP_descIHist, "CAP_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CAP_descIHist")
            Else
                Me.CAP_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Quem_descIHist() As String
        Get
            If Me.IsColumnNull("Quem_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_descIHist, "Quem_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Quem_descIHist")
            Else
                Me.Quem_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoCmf_descIHist() As String
        Get
            If Me.IsColumnNull("CodigoCmf_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodigoCmf_descIHist, "CodigoCmf_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodigoCmf_descIHist")
            Else
                Me.CodigoCmf_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChqNominal_descIHist() As String
        Get
            If Me.IsColumnNull("ChqNominal_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChqNominal_descIHist, "ChqNominal_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ChqNominal_descIHist")
            Else
                Me.ChqNominal_descIHist = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_descIHist() As String
        Get
            If Me.IsColumnNull("Valor_descIHist") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_descIHist, "Valor_descIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Valor_descIHist")
            Else
                ' Valor uses the Double helpers in both directions, the same pair as Taxa.
                Me.Valor_descIHist = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FornProcPrincipal_DescIHist() As String
        Get
            If Me.IsColumnNull("FornProcPrincipal_DescIHist") Then
                Return String.Empty
            Else
                ' GetBooleanAsString supplies the text for true and false. Only the null case is
                ' fixed here, as "".
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FornProcPrincipal_DescIHist, "FornProcPrincipal_DescIHist"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("FornProcPrincipal_DescIHist")
            Else
                ' SetBooleanAsString decides which texts count as true or false. The empty string
                ' never reaches it because of the test above.
                Me.FornProcPrincipal_DescIHist = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' One shared property per column, returning the ADODB parameter used in commands and
    ''' conditions. Each name is "@" plus the column name. GetInsertCommand and AddJoinCondition
    ''' rely on this when they strip "@" to get the column. String sizes: Cod, Venc and CodigoCmf 5,
    ''' ItemProc 10, CAP 30, Quem 8, ChqNominal 150. Integer, date and bit types pass 0.
    ''' </summary>
    <ComVisible(false)> _
    Public Class Parameters
		''' <summary>
		''' Every member is Shared, so no instance is needed to get a parameter: callers write
		''' Parameters.Empresa_descIHist directly, as LoadByPrimaryKey and the commands do.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Each read calls CriaADODBAParameter again. Nothing is stored in this class, so two reads
		''' are two separate calls, as in CreateParameters and GetDeleteCommand, which read the key
		''' properties independently.
		''' </summary>
		Public Shared ReadOnly Property Empresa_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_descIHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_descIHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumHist_DescIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumHist_DescIHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_descIHist", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_DescIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_DescIHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Taxa and Valor use the ADODB adDouble type with the extra arguments 18 and 6. The other
		''' columns pass a SqlDbType.
		''' </summary>
		Public Shared ReadOnly Property Taxa_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Taxa_descIHist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DtCriacao_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_descIHist", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Venc_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Venc_descIHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ItemProc_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemProc_descIHist", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Forn_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Forn_descIHist", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CAP_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAP_descIHist", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Quem_descIHist", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoCmf_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoCmf_descIHist", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ChqNominal_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChqNominal_descIHist", SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_descIHist() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Valor_descIHist", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property FornProcPrincipal_DescIHist() As UAUADODB.Parameter
			Get
				' Bit parameter for the Boolean column. It is the last parameter CreateParameters
				' appends.
				Return UAUADODBUtil.CriaADODBAParameter("@FornProcPrincipal_DescIHist", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' Instance properties returning the same strings as the ColumnNames constants. ColumnNames is
	''' marked ComVisible(False), so COM callers reach the names through this class via
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class DescItensContratoHistColumnNames

        ''' <summary>
        ''' Each property returns a literal rather than the matching ColumnNames constant, so
        ''' renaming a column means editing both classes to keep COM and .NET callers seeing the
        ''' same name.
        ''' </summary>
        Public ReadOnly Property Empresa_descIHist As String
            Get
                Return "Empresa_descIHist"
            End Get
        End Property

        Public ReadOnly Property Contrato_descIHist As String
            Get
                Return "Contrato_descIHist"
            End Get
        End Property

        Public ReadOnly Property NumHist_DescIHist As String
            Get
                Return "NumHist_DescIHist"
            End Get
        End Property

        Public ReadOnly Property Item_descIHist As String
            Get
                Return "Item_descIHist"
            End Get
        End Property

        Public ReadOnly Property Cod_DescIHist As String
            Get
                Return "Cod_DescIHist"
            End Get
        End Property

        Public ReadOnly Property Taxa_descIHist As String
            Get
                Return "Taxa_descIHist"
            End Get
        End Property

        Public ReadOnly Property DtCriacao_descIHist As String
            Get
                Return "DtCriacao_descIHist"
            End Get
        End Property

        Public ReadOnly Property Venc_descIHist As String
            Get
                Return "Venc_descIHist"
            End Get
        End Property

        Public ReadOnly Property ItemProc_descIHist As String
            Get
                Return "ItemProc_descIHist"
            End Get
        End Property

        Public ReadOnly Property Forn_descIHist As String
            Get
                Return "Forn_descIHist"
            End Get
        End Property

        Public ReadOnly Property CAP_descIHist As String
            Get
                Return "CAP_descIHist"
            End Get
        End Property

        Public ReadOnly Property Quem_descIHist As String
            Get
                Return "Quem_descIHist"
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_descIHist As String
            Get
                Return "CodigoCmf_descIHist"
            End Get
        End Property

        Public ReadOnly Property ChqNominal_descIHist As String
            Get
                Return "ChqNominal_descIHist"
            End Get
        End Property

        Public ReadOnly Property Valor_descIHist As String
            Get
                Return "Valor_descIHist"
            End Get
        End Property

        Public ReadOnly Property FornProcPrincipal_DescIHist As String
            Get
                ' Last of the 16 names. This class and ColumnNames have the same 16 members, and a
                ' new column has to be added to both.
                Return "FornProcPrincipal_DescIHist"
            End Get
        End Property

    End Class

	''' <summary>
	''' Constants used as keys in where, aggregate and join conditions. Each must equal both the
	''' table column and the parameter name without "@".
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames

		''' <summary>
		''' The where, aggregate and join tear-offs pass these constants as the column. The join
		''' tear-off also uses them as the lookup key in JoinConditions, so a change here changes
		''' which stored condition a later lookup finds.
		''' </summary>
		Public Const Empresa_descIHist As String = "Empresa_descIHist"
		Public Const Contrato_descIHist As String = "Contrato_descIHist"
		Public Const NumHist_DescIHist As String = "NumHist_DescIHist"
		Public Const Item_descIHist As String = "Item_descIHist"
		Public Const Cod_DescIHist As String = "Cod_DescIHist"
		Public Const Taxa_descIHist As String = "Taxa_descIHist"
		Public Const DtCriacao_descIHist As String = "DtCriacao_descIHist"
		Public Const Venc_descIHist As String = "Venc_descIHist"
		Public Const ItemProc_descIHist As String = "ItemProc_descIHist"
		Public Const Forn_descIHist As String = "Forn_descIHist"
		Public Const CAP_descIHist As String = "CAP_descIHist"
		Public Const Quem_descIHist As String = "Quem_descIHist"
		Public Const CodigoCmf_descIHist As String = "CodigoCmf_descIHist"
		Public Const ChqNominal_descIHist As String = "ChqNominal_descIHist"
		Public Const Valor_descIHist As String = "Valor_descIHist"
		Public Const FornProcPrincipal_DescIHist As String = "FornProcPrincipal_DescIHist"

	End Class

	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name by every typed
	''' property.
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Each slot starts as Nothing. Every access to a column passes its slot to GetField
		''' together with the column name.
		''' </summary>
		Public Property Empresa_descIHist() As UAUADODB.Field
		Public Property Contrato_descIHist() As UAUADODB.Field
		Public Property NumHist_DescIHist() As UAUADODB.Field
		Public Property Item_descIHist() As UAUADODB.Field
		Public Property Cod_DescIHist() As UAUADODB.Field
		Public Property Taxa_descIHist() As UAUADODB.Field
		Public Property DtCriacao_descIHist() As UAUADODB.Field
		Public Property Venc_descIHist() As UAUADODB.Field
		Public Property ItemProc_descIHist() As UAUADODB.Field
		Public Property Forn_descIHist() As UAUADODB.Field
		Public Property CAP_descIHist() As UAUADODB.Field
		Public Property Quem_descIHist() As UAUADODB.Field
		Public Property CodigoCmf_descIHist() As UAUADODB.Field
		Public Property ChqNominal_descIHist() As UAUADODB.Field
		Public Property Valor_descIHist() As UAUADODB.Field
		Public Property FornProcPrincipal_DescIHist() As UAUADODB.Field
	End Class

	''' <summary>
	''' One MyFields per entity instance, created with the entity and not reassigned anywhere in
	''' this class.
	''' </summary>
	Private fields As MyFields = new MyFields

	''' <summary>
	''' Builds the WHERE part of this entity's Query. Its public properties hand out one
	''' WhereParameter per column, created on demand through TearOff and kept in the _W fields.
	''' WhereClauseReset empties those fields and the query's conditions together.
	''' </summary>
	<ComVisible(false)> _
    Public Class WhereClause


#Region "_entity"

        ''' <summary>
        ''' Typed as the base BusinessEntity. The clause uses only two of its members, Query and
        ''' QuerySource, both reached through the tear-off.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

#End Region

        ''' <summary>
        ''' One cache slot per column. Nothing means that no condition has been handed out for that
        ''' column since construction or the last WhereClauseReset.
        ''' </summary>
        Private _Empresa_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Contrato_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumHist_DescIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Item_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Cod_DescIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Taxa_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DtCriacao_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Venc_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ItemProc_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Forn_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CAP_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Quem_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _CodigoCmf_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _ChqNominal_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Valor_descIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _FornProcPrincipal_DescIHist_W As Talledex.UAU.DAL.WhereParameter = Nothing

#Region "WhereClause Constructor"


        ''' <summary>
        ''' Every condition made through this clause is added to this entity's Query.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

#End Region


#Region "TearOff's"

        ''' <summary>
        ''' Every property read here creates a new WhereParameter with the Equal operand and adds it
        ''' to the query, with no caching. Reading one column twice through TearOff gives that
        ''' column two conditions. The WhereClause properties keep only the first one.
        ''' </summary>
        <ComVisible(false)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Holding the clause gives the tear-off access to the clause's private _entity, which
            ''' a nested class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
            Private _clause as WhereClause

            Public ReadOnly Property Empresa_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' The returned object is the one just passed to AddWhereParemeter, and its
                    ' operand starts as Equal. A caller sets the value, or changes the operand, on
                    ' that returned object afterwards.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_descIHist, Parameters.Empresa_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    ' QuerySource is read at the moment of this call, not when the tear-off was
                    ' created, so each condition is registered under the table name current at
                    ' that time.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Contrato_descIHist, Parameters.Contrato_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHist_DescIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumHist_DescIHist, Parameters.NumHist_DescIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_descIHist, Parameters.Item_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cod_DescIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cod_DescIHist, Parameters.Cod_DescIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Taxa_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Taxa_descIHist, Parameters.Taxa_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCriacao_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DtCriacao_descIHist, Parameters.DtCriacao_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Venc_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Venc_descIHist, Parameters.Venc_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProc_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ItemProc_descIHist, Parameters.ItemProc_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Forn_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Forn_descIHist, Parameters.Forn_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CAP_descIHist, Parameters.CAP_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Quem_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Quem_descIHist, Parameters.Quem_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodigoCmf_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CodigoCmf_descIHist, Parameters.CodigoCmf_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChqNominal_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.ChqNominal_descIHist, Parameters.ChqNominal_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_descIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_descIHist, Parameters.Valor_descIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property FornProcPrincipal_DescIHist() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.FornProcPrincipal_DescIHist, Parameters.FornProcPrincipal_DescIHist, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Backing field for TearOff. It is Nothing until TearOff is first read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' One tear-off per WhereClause, created on first use. It holds no conditions itself, only
        ''' the link back to the clause and its entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#End Region


        ''' <summary>
        ''' The first read creates the condition through TearOff, which adds it to the query. Later
        ''' reads return the same object, so setting a value twice changes one condition instead of
        ''' adding two. The other column properties below follow the same rule.
        ''' </summary>
        Public ReadOnly Property Empresa_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_descIHist_W Is Nothing Then
                    _Empresa_descIHist_W = TearOff.Empresa_descIHist
                End If
                Return _Empresa_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Contrato_descIHist_W Is Nothing Then
                    _Contrato_descIHist_W = TearOff.Contrato_descIHist
                End If
                Return _Contrato_descIHist_W
            End Get
        End Property

        Public ReadOnly Property NumHist_DescIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumHist_DescIHist_W Is Nothing Then
                    _NumHist_DescIHist_W = TearOff.NumHist_DescIHist
                End If
                Return _NumHist_DescIHist_W
            End Get
        End Property

        Public ReadOnly Property Item_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Item_descIHist_W Is Nothing Then
                    _Item_descIHist_W = TearOff.Item_descIHist
                End If
                Return _Item_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Cod_DescIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cod_DescIHist_W Is Nothing Then
                    _Cod_DescIHist_W = TearOff.Cod_DescIHist
                End If
                Return _Cod_DescIHist_W
            End Get
        End Property

        Public ReadOnly Property Taxa_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Taxa_descIHist_W Is Nothing Then
                    _Taxa_descIHist_W = TearOff.Taxa_descIHist
                End If
                Return _Taxa_descIHist_W
            End Get
        End Property

        Public ReadOnly Property DtCriacao_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DtCriacao_descIHist_W Is Nothing Then
                    _DtCriacao_descIHist_W = TearOff.DtCriacao_descIHist
                End If
                Return _DtCriacao_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Venc_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Venc_descIHist_W Is Nothing Then
                    _Venc_descIHist_W = TearOff.Venc_descIHist
                End If
                Return _Venc_descIHist_W
            End Get
        End Property

        Public ReadOnly Property ItemProc_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ItemProc_descIHist_W Is Nothing Then
                    _ItemProc_descIHist_W = TearOff.ItemProc_descIHist
                End If
                Return _ItemProc_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Forn_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Forn_descIHist_W Is Nothing Then
                    _Forn_descIHist_W = TearOff.Forn_descIHist
                End If
                Return _Forn_descIHist_W
            End Get
        End Property

        Public ReadOnly Property CAP_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CAP_descIHist_W Is Nothing Then
                    _CAP_descIHist_W = TearOff.CAP_descIHist
                End If
                Return _CAP_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Quem_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Quem_descIHist_W Is Nothing Then
                    _Quem_descIHist_W = TearOff.Quem_descIHist
                End If
                Return _Quem_descIHist_W
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _CodigoCmf_descIHist_W Is Nothing Then
                    _CodigoCmf_descIHist_W = TearOff.CodigoCmf_descIHist
                End If
                Return _CodigoCmf_descIHist_W
            End Get
        End Property

        Public ReadOnly Property ChqNominal_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _ChqNominal_descIHist_W Is Nothing Then
                    _ChqNominal_descIHist_W = TearOff.ChqNominal_descIHist
                End If
                Return _ChqNominal_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Valor_descIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Valor_descIHist_W Is Nothing Then
                    _Valor_descIHist_W = TearOff.Valor_descIHist
                End If
                Return _Valor_descIHist_W
            End Get
        End Property

        Public ReadOnly Property FornProcPrincipal_DescIHist() As Talledex.UAU.DAL.WhereParameter
            Get
                If _FornProcPrincipal_DescIHist_W Is Nothing Then
                    _FornProcPrincipal_DescIHist_W = TearOff.FornProcPrincipal_DescIHist
                End If
                Return _FornProcPrincipal_DescIHist_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing the cached fields makes the next property read add a new
        ''' condition, and FlushWhereParameters drops the conditions already in the query. Clearing
        ''' only the fields would keep the old conditions in the query. Flushing only would hand
        ''' back cached parameters that are no longer in it.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing these fields touches only this clause and not the query, so the order of
            ' the assignments and the flush below does not change the result.
            Me._Empresa_descIHist_W = Nothing
            Me._Contrato_descIHist_W = Nothing
            Me._NumHist_DescIHist_W = Nothing
            Me._Item_descIHist_W = Nothing
            Me._Cod_DescIHist_W = Nothing
            Me._Taxa_descIHist_W = Nothing
            Me._DtCriacao_descIHist_W = Nothing
            Me._Venc_descIHist_W = Nothing
            Me._ItemProc_descIHist_W = Nothing
            Me._Forn_descIHist_W = Nothing
            Me._CAP_descIHist_W = Nothing
            Me._Quem_descIHist_W = Nothing
            Me._CodigoCmf_descIHist_W = Nothing
            Me._ChqNominal_descIHist_W = Nothing
            Me._Valor_descIHist_W = Nothing
            Me._FornProcPrincipal_DescIHist_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    End Class

    ''' <summary>
    ''' Created on first read and kept in a field, so conditions added through Where build up on one
    ''' clause until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read. From then on one WhereClause serves the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

	''' <summary>
	''' Builds the aggregate list of this entity's Query in the same shape as WhereClause: a
	''' tear-off that creates and registers parameters, a cache per column here, and a reset that
	''' clears both together.
	''' </summary>
	<ComVisible(false)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Cache slots, one per column. Nothing means the column has not been added to the
        ''' aggregate list since construction or the last AggregateClauseReset.
        ''' </summary>
        Private _Empresa_descIHist_W As AggregateParameter = Nothing
        Private _Contrato_descIHist_W As AggregateParameter = Nothing
        Private _NumHist_DescIHist_W As AggregateParameter = Nothing
        Private _Item_descIHist_W As AggregateParameter = Nothing
        Private _Cod_DescIHist_W As AggregateParameter = Nothing
        Private _Taxa_descIHist_W As AggregateParameter = Nothing
        Private _DtCriacao_descIHist_W As AggregateParameter = Nothing
        Private _Venc_descIHist_W As AggregateParameter = Nothing
        Private _ItemProc_descIHist_W As AggregateParameter = Nothing
        Private _Forn_descIHist_W As AggregateParameter = Nothing
        Private _CAP_descIHist_W As AggregateParameter = Nothing
        Private _Quem_descIHist_W As AggregateParameter = Nothing
        Private _CodigoCmf_descIHist_W As AggregateParameter = Nothing
        Private _ChqNominal_descIHist_W As AggregateParameter = Nothing
        Private _Valor_descIHist_W As AggregateParameter = Nothing
        Private _FornProcPrincipal_DescIHist_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity. Only its Query is used here, because aggregate parameters are
        ''' not registered under QuerySource.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub


#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Like the Where tear-off, each read creates a new AggregateParameter and adds it to the
        ''' query, so reading the same property twice adds the column twice.
        ''' </summary>
        <ComVisible(false)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Like the where tear-off, it holds the clause so that it can reach the clause's
            ''' private _entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Private _clause as AggregateClause

		public ReadOnly Property Empresa_descIHist() As AggregateParameter
			Get
				' Only the column name and its parameter are given. Unlike the where tear-off, no
				' operand and no QuerySource are involved in creating or registering it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_descIHist, Parameters.Empresa_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Contrato_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_descIHist, Parameters.Contrato_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property NumHist_DescIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_DescIHist, Parameters.NumHist_DescIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Item_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_descIHist, Parameters.Item_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Cod_DescIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_DescIHist, Parameters.Cod_DescIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Taxa_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_descIHist, Parameters.Taxa_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property DtCriacao_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_descIHist, Parameters.DtCriacao_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Venc_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Venc_descIHist, Parameters.Venc_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property ItemProc_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProc_descIHist, Parameters.ItemProc_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Forn_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Forn_descIHist, Parameters.Forn_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property CAP_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_descIHist, Parameters.CAP_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Quem_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_descIHist, Parameters.Quem_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property CodigoCmf_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCmf_descIHist, Parameters.CodigoCmf_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property ChqNominal_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChqNominal_descIHist, Parameters.ChqNominal_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property Valor_descIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_descIHist, Parameters.Valor_descIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		public ReadOnly Property FornProcPrincipal_DescIHist() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FornProcPrincipal_DescIHist, Parameters.FornProcPrincipal_DescIHist)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

        End Class

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created on first read, so one tear-off serves each AggregateClause for its lifetime.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Keeps the first parameter made through TearOff, so repeated reads add the column to the
        ''' query only once until AggregateClauseReset. The properties below work the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_descIHist() As AggregateParameter
            Get
                If _Empresa_descIHist_W Is Nothing Then
                    _Empresa_descIHist_W = TearOff.Empresa_descIHist
                End If
                Return _Empresa_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Contrato_descIHist() As AggregateParameter
            Get
                If _Contrato_descIHist_W Is Nothing Then
                    _Contrato_descIHist_W = TearOff.Contrato_descIHist
                End If
                Return _Contrato_descIHist_W
            End Get
        End Property

        Public ReadOnly Property NumHist_DescIHist() As AggregateParameter
            Get
                If _NumHist_DescIHist_W Is Nothing Then
                    _NumHist_DescIHist_W = TearOff.NumHist_DescIHist
                End If
                Return _NumHist_DescIHist_W
            End Get
        End Property

        Public ReadOnly Property Item_descIHist() As AggregateParameter
            Get
                If _Item_descIHist_W Is Nothing Then
                    _Item_descIHist_W = TearOff.Item_descIHist
                End If
                Return _Item_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Cod_DescIHist() As AggregateParameter
            Get
                If _Cod_DescIHist_W Is Nothing Then
                    _Cod_DescIHist_W = TearOff.Cod_DescIHist
                End If
                Return _Cod_DescIHist_W
            End Get
        End Property

        Public ReadOnly Property Taxa_descIHist() As AggregateParameter
            Get
                If _Taxa_descIHist_W Is Nothing Then
                    _Taxa_descIHist_W = TearOff.Taxa_descIHist
                End If
                Return _Taxa_descIHist_W
            End Get
        End Property

        Public ReadOnly Property DtCriacao_descIHist() As AggregateParameter
            Get
                If _DtCriacao_descIHist_W Is Nothing Then
                    _DtCriacao_descIHist_W = TearOff.DtCriacao_descIHist
                End If
                Return _DtCriacao_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Venc_descIHist() As AggregateParameter
            Get
                If _Venc_descIHist_W Is Nothing Then
                    _Venc_descIHist_W = TearOff.Venc_descIHist
                End If
                Return _Venc_descIHist_W
            End Get
        End Property

        Public ReadOnly Property ItemProc_descIHist() As AggregateParameter
            Get
                If _ItemProc_descIHist_W Is Nothing Then
                    _ItemProc_descIHist_W = TearOff.ItemProc_descIHist
                End If
                Return _ItemProc_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Forn_descIHist() As AggregateParameter
            Get
                If _Forn_descIHist_W Is Nothing Then
                    _Forn_descIHist_W = TearOff.Forn_descIHist
                End If
                Return _Forn_descIHist_W
            End Get
        End Property

        Public ReadOnly Property CAP_descIHist() As AggregateParameter
            Get
                If _CAP_descIHist_W Is Nothing Then
                    _CAP_descIHist_W = TearOff.CAP_descIHist
                End If
                Return _CAP_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Quem_descIHist() As AggregateParameter
            Get
                If _Quem_descIHist_W Is Nothing Then
                    _Quem_descIHist_W = TearOff.Quem_descIHist
                End If
                Return _Quem_descIHist_W
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_descIHist() As AggregateParameter
            Get
                If _CodigoCmf_descIHist_W Is Nothing Then
                    _CodigoCmf_descIHist_W = TearOff.CodigoCmf_descIHist
                End If
                Return _CodigoCmf_descIHist_W
            End Get
        End Property

        Public ReadOnly Property ChqNominal_descIHist() As AggregateParameter
            Get
                If _ChqNominal_descIHist_W Is Nothing Then
                    _ChqNominal_descIHist_W = TearOff.ChqNominal_descIHist
                End If
                Return _ChqNominal_descIHist_W
            End Get
        End Property

        Public ReadOnly Property Valor_descIHist() As AggregateParameter
            Get
                If _Valor_descIHist_W Is Nothing Then
                    _Valor_descIHist_W = TearOff.Valor_descIHist
                End If
                Return _Valor_descIHist_W
            End Get
        End Property

        Public ReadOnly Property FornProcPrincipal_DescIHist() As AggregateParameter
            Get
                If _FornProcPrincipal_DescIHist_W Is Nothing Then
                    _FornProcPrincipal_DescIHist_W = TearOff.FornProcPrincipal_DescIHist
                End If
                Return _FornProcPrincipal_DescIHist_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list together. Doing only
        ''' one of the two leaves the cache and the query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        Me._Empresa_descIHist_W = Nothing
        Me._Contrato_descIHist_W = Nothing
        Me._NumHist_DescIHist_W = Nothing
        Me._Item_descIHist_W = Nothing
        Me._Cod_DescIHist_W = Nothing
        Me._Taxa_descIHist_W = Nothing
        Me._DtCriacao_descIHist_W = Nothing
        Me._Venc_descIHist_W = Nothing
        Me._ItemProc_descIHist_W = Nothing
        Me._Forn_descIHist_W = Nothing
        Me._CAP_descIHist_W = Nothing
        Me._Quem_descIHist_W = Nothing
        Me._CodigoCmf_descIHist_W = Nothing
        Me._ChqNominal_descIHist_W = Nothing
        Me._Valor_descIHist_W = Nothing
        Me._FornProcPrincipal_DescIHist_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    End Class

    ''' <summary>
    ''' Created on first read and kept in a field, so aggregates added through it build up until
    ''' AggregateClauseReset.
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
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

	''' <summary>
	''' Builds the INSERT from the parameters CreateParameters appends. The column list, the "?"
	''' markers and the bound values therefore always share one order and one count. A new column
	''' only needs its parameter added in CreateParameters, and this text follows from it.
	''' </summary>
	Protected Overrides function GetInsertCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command
		' A new command object is made on every call, so no command is shared between two inserts.
		cmd = new UAUADODB.CommandClass

        ' _itens collects the bracketed column names and _params the matching markers. Each
        ' parameter adds one entry to both, with a trailing comma.
        Dim _itens As StringBuilder = new StringBuilder
        Dim _params As StringBuilder = new StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The parameters must be in place before the loop, because the loop reads their names to
        ' build the column list. Moving this call after the loop would leave both lists empty.
        CreateParameters(cmd)

        ' The column name is the parameter name without "@", so each parameter name must be "@"
        ' plus its column name. Example: "@Taxa_descIHist" gives "[Taxa_descIHist]" and one "?".
        For Each parameter As UAUADODB.Parameter in cmd.Parameters
            _itens.Append("[")
            _itens.Append(parameter.Name.Replace("@", ""))
            _itens.Append("],")
            _params.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the 16 parameters
        ' from CreateParameters this gives 16 bracketed columns and "VALUES (?,?,...,?)" with 16
        ' markers. An empty builder would make Length - 1 negative and throw, which cannot happen
        ' while CreateParameters appends at least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource , _itens.ToString(0, _itens.Length - 1), _params.ToString(0, _params.Length - 1))

		' The command carries the text and the 16 parameters. No parameter value is assigned in
		' this method.
		Return cmd
	End Function	
	
	''' <summary>
	''' Uses the same 16 parameters, in the same order, as the insert. The SQL text comes from
	''' GetSQLUpdate, which receives this parameter collection.
	''' </summary>
	Protected Overrides function GetUpdateCommand() As UAUADODB.Command
        
        ' A new command object on every call, as in GetInsertCommand.
        Dim cmd As UAUADODB.Command
        cmd = new UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' GetSQLUpdate runs after CreateParameters has filled the collection. Called before it,
        ' GetSQLUpdate would receive an empty collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

	End Function	
	
	''' <summary>
	''' Only the five key parameters are appended, in the order Empresa, Contrato, NumHist, Item,
	''' Cod, which matches LoadByPrimaryKey.
	''' </summary>
	Protected Overrides function GetDeleteCommand() As UAUADODB.Command
        Dim _params As System.Text.StringBuilder = new System.Text.StringBuilder

		' The variable named where holds the whole DELETE command, not a condition object.
		Dim where As UAUADODB.Command = new UAUADODB.CommandClass
	
		' Text command, like the insert and update. Its text is assembled in the two assignments
		' below, after the parameters are in place.
		where.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		where.Parameters.Append(_DescItensContratoHist.Parameters.Empresa_descIHist)

		where.Parameters.Append(_DescItensContratoHist.Parameters.Contrato_descIHist)

		where.Parameters.Append(_DescItensContratoHist.Parameters.NumHist_DescIHist)

		where.Parameters.Append(_DescItensContratoHist.Parameters.Item_descIHist)

		where.Parameters.Append(_DescItensContratoHist.Parameters.Cod_DescIHist)

		' The text built from the parameters is assigned first, and the DELETE is then added with
		' +=. Swapping the two statements would overwrite the DELETE text.
		where.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(where)
		' The key condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses,
		' so loading and deleting by key use the same condition text.
		where.CommandText +="DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey
        Return where

	End Function
	
	''' <summary>
	''' Appends all 16 parameters in a fixed order. The five key columns come first, in the order
	''' GetDeleteCommand and LoadByPrimaryKey also use, then the other columns. The "?" markers of
	''' the INSERT bind by position, so this order is also the column order of the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)

		' GetInsertCommand and GetUpdateCommand both call this before building their text, so a
		' column appended here is added to both commands at once.
		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Empresa_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Contrato_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.NumHist_DescIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Item_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Cod_DescIHist)

		' The non-key columns start here with Taxa. GetDeleteCommand appends only the five
		' parameters above this line.
		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Taxa_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.DtCriacao_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Venc_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.ItemProc_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Forn_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.CAP_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Quem_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.CodigoCmf_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.ChqNominal_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.Valor_descIHist)

		cmd.Parameters.Append(_DescItensContratoHist.Parameters.FornProcPrincipal_DescIHist)

	End Sub
	
	''' <summary>
	''' Key column names in alphabetical order, the same order as the arguments of the key-based
	''' Delete and LoadByPrimaryKey. It differs from the order in which the commands append the key
	''' parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
        ' For example, element 0 is "Cod_DescIHist", the first argument of LoadByPrimaryKey and
        ' Delete, while the commands append Empresa_descIHist first.
        Return New String() { "Cod_DescIHist",  "Contrato_descIHist",  "Empresa_descIHist",  "Item_descIHist",  "NumHist_DescIHist"}
	End Function
	
	''' <summary>
	''' Moves to the row at zero-based Index by calling Rewind and then stepping forward, so each
	''' call costs up to Index steps. Index 0 or below only rewinds. Index at or past RowCount steps
	''' RowCount - 1 times. Example: with 5 rows, Index 3 means Rewind plus 3 MoveNext calls, and
	''' Index 9 means Rewind plus 4.
	''' </summary>
	Public Sub Item( ByVal Index As Integer)
        ' Loop variable for both For loops. Each For assigns it again, so the 0 here has no effect
        ' on the count.
        Dim _Count As System.Int32 = 0

        ' This test runs before the Index <= 0 test. With no rows, even Index 0 takes this branch,
        ' its loop runs zero times, and only Rewind happens.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            ' 0 To RowCount - 2 runs RowCount - 1 times, ending on the last row: with 5 rows it
            ' runs from 0 to 3. With 1 row it is 0 To -1, runs zero times, and the first row stays
            ' current.
            For _Count = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' Reached only when Index is below RowCount. A negative Index such as -3 lands here and
        ' behaves like 0.
        If (Index <= 0) Then
            Me.Rewind()
            Exit Sub  
        End If
        Me.Rewind()
        ' 0 To Index - 1 runs Index times: Index 2 gives two MoveNext calls, so the row at
        ' zero-based position 2 is current.
        For _Count = 0 To Index - 1
            Me.MoveNext()
        Next
	End Sub

    ''' <summary>
    ''' Backing field for Joins. It is set once, on the first read of that property.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Joins Proxy"
	''' <summary>
	''' Typed wrapper around one JoinParameter from the joins list. Conditions and result columns
	''' are stored in that JoinParameter, and the wrapper keeps only a tear-off and a cache per
	''' column.
	''' </summary>
	<ComVisible(false)> _
    Public Class JoinClause


        ''' <summary>
        ''' The reference is stored as given, so conditions added through this wrapper go into the
        ''' JoinParameter it was built with.
        ''' </summary>
        Public sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, each property first looks the column up in
        ''' JoinConditions and returns the condition already there. Repeated reads therefore never
        ''' add a column twice. New conditions use Equal and carry the table name
        ''' "DescItensContratoHist" as a literal, not QuerySource.
        ''' </summary>
        <ComVisible(false)> _
        Public Class TearOffJoinParameter
			''' <summary>
			''' The join tear-off holds the JoinParameter itself rather than the clause, because its
			''' lookups and additions go straight to that parameter's JoinConditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Private _clause as JoinParameter

			Public ReadOnly Property Empresa_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				' The key tested is the bare column name. This is the same text AddJoinCondition
				' builds from a parameter when FromJoinClause is Nothing, for example
				' "Empresa_descIHist", so a condition added either way is found here.
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Empresa_descIHist)
				Else
					' The arguments after the parameter are "", Equal, False, Nothing and the
					' table name as a literal. AddJoinCondition passes Nothing where this passes
					' the table name.
					where  = New JoinCondition(ColumnNames.Empresa_descIHist, Parameters.Empresa_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					' Added only after the lookup failed, so repeated reads through this tear-off
					' return the stored condition instead of adding another.
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Contrato_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Contrato_descIHist, Parameters.Contrato_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property NumHist_DescIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.NumHist_DescIHist) Then
					where = _clause.JoinConditions(ColumnNames.NumHist_DescIHist)
				Else
					where  = New JoinCondition(ColumnNames.NumHist_DescIHist, Parameters.NumHist_DescIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Item_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Item_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Item_descIHist, Parameters.Item_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_DescIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Cod_DescIHist) Then
					where = _clause.JoinConditions(ColumnNames.Cod_DescIHist)
				Else
					where  = New JoinCondition(ColumnNames.Cod_DescIHist, Parameters.Cod_DescIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Taxa_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Taxa_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Taxa_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Taxa_descIHist, Parameters.Taxa_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCriacao_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.DtCriacao_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.DtCriacao_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.DtCriacao_descIHist, Parameters.DtCriacao_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Venc_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Venc_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Venc_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Venc_descIHist, Parameters.Venc_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemProc_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.ItemProc_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.ItemProc_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.ItemProc_descIHist, Parameters.ItemProc_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Forn_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Forn_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Forn_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Forn_descIHist, Parameters.Forn_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property CAP_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.CAP_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.CAP_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.CAP_descIHist, Parameters.CAP_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Quem_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Quem_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Quem_descIHist, Parameters.Quem_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoCmf_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.CodigoCmf_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.CodigoCmf_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.CodigoCmf_descIHist, Parameters.CodigoCmf_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property ChqNominal_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.ChqNominal_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.ChqNominal_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.ChqNominal_descIHist, Parameters.ChqNominal_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_descIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.Valor_descIHist) Then
					where = _clause.JoinConditions(ColumnNames.Valor_descIHist)
				Else
					where  = New JoinCondition(ColumnNames.Valor_descIHist, Parameters.Valor_descIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property

			Public ReadOnly Property FornProcPrincipal_DescIHist() As JoinCondition
				Get
				
				Dim where As JoinCondition
				If  _clause.JoinConditions.ContainsKey(ColumnNames.FornProcPrincipal_DescIHist) Then
					where = _clause.JoinConditions(ColumnNames.FornProcPrincipal_DescIHist)
				Else
					where  = New JoinCondition(ColumnNames.FornProcPrincipal_DescIHist, Parameters.FornProcPrincipal_DescIHist, "", WhereParameter.Operand.Equal, False, Nothing, "DescItensContratoHist")
					_clause.AddJoinCondition(where)
				End If
				 
					Return where
				End Get
			End Property


			End Class

        ''' <summary>
        ''' Built around the same JoinParameter as this clause, so conditions made through it land
        ''' in that parameter's JoinConditions.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#End Region

		Public Sub AddResultColumn(ByVal ColumnName as string)
			' The name is handed to the JoinParameter as given. The ColumnNames constants can
			' supply it for columns of this table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName) 
		End Sub
		
        Public Sub ClearResultColumn()
            ' Only the JoinParameter's clear method is called. The per-column caches of this
            ' wrapper are left as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub		

		''' <summary>
		''' Empties the JoinParameter's conditions, including those added with alias-qualified keys
		''' through AddJoinCondition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			' The caches are emptied too. A later property read then goes back to the tear-off,
			' finds nothing after the Clear above, and adds a new condition.
			_Empresa_descIHist_J = Nothing
			_Contrato_descIHist_J = Nothing
			_NumHist_DescIHist_J = Nothing
			_Item_descIHist_J = Nothing
			_Cod_DescIHist_J = Nothing
			_Taxa_descIHist_J = Nothing
			_DtCriacao_descIHist_J = Nothing
			_Venc_descIHist_J = Nothing
			_ItemProc_descIHist_J = Nothing
			_Forn_descIHist_J = Nothing
			_CAP_descIHist_J = Nothing
			_Quem_descIHist_J = Nothing
			_CodigoCmf_descIHist_J = Nothing
			_ChqNominal_descIHist_J = Nothing
			_Valor_descIHist_J = Nothing
			_FornProcPrincipal_DescIHist_J = Nothing
		End Sub

		''' <summary>
		''' Any condition already stored under the computed key is returned, so Operand is used only
		''' when the condition is created. A later call with another operand gets the first
		''' condition back unchanged.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, _
				Optional ByVal Operand as WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) as JoinCondition

			Dim FromColumn as string
			If FromJoinClause is Nothing then
				' Without a source clause the key is the bare column name: "@Forn_descIHist" gives
				' "Forn_descIHist".
				FromColumn = ColumnParameter.Name.Replace("@","")
			Else
				' With a source clause whose JoinedAlias is "D", the key becomes
				' "[D].[Forn_descIHist]", so one column taken from two aliases yields two separate
				' conditions.
				FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim where as JoinCondition
			If  _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
				where = _joinparameter.JoinConditions(FromColumn)
			Else
				' Unlike the tear-off, the last argument is Nothing instead of a table name, and
				' the operand comes from the caller.
				where = new JoinCondition(FromColumn, ColumnParameter, "", Operand,  false, nothing, nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function
		
		''' <summary>
		''' Per-wrapper caches. Each is Nothing until the matching property is first read, and again
		''' after ClearJoinConditions.
		''' </summary>
		Private _Empresa_descIHist_J As JoinCondition = Nothing
		Private _Contrato_descIHist_J As JoinCondition = Nothing
		Private _NumHist_DescIHist_J As JoinCondition = Nothing
		Private _Item_descIHist_J As JoinCondition = Nothing
		Private _Cod_DescIHist_J As JoinCondition = Nothing
		Private _Taxa_descIHist_J As JoinCondition = Nothing
		Private _DtCriacao_descIHist_J As JoinCondition = Nothing
		Private _Venc_descIHist_J As JoinCondition = Nothing
		Private _ItemProc_descIHist_J As JoinCondition = Nothing
		Private _Forn_descIHist_J As JoinCondition = Nothing
		Private _CAP_descIHist_J As JoinCondition = Nothing
		Private _Quem_descIHist_J As JoinCondition = Nothing
		Private _CodigoCmf_descIHist_J As JoinCondition = Nothing
		Private _ChqNominal_descIHist_J As JoinCondition = Nothing
		Private _Valor_descIHist_J As JoinCondition = Nothing
		Private _FornProcPrincipal_DescIHist_J As JoinCondition = Nothing

		''' <summary>
		''' Set only in the constructor and shared with the tear-off built from it.
		''' </summary>
		Private _joinparameter As JoinParameter


        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every lookup, so
        ''' this cache lasts only while the caller keeps that instance. The tear-off lookup still
        ''' prevents duplicate conditions across instances.
        ''' </summary>
        Public ReadOnly Property Empresa_descIHist() As JoinCondition
            Get
                If _Empresa_descIHist_J  is nothing then
                    _Empresa_descIHist_J  = Me.TearOff.Empresa_descIHist
                End If
                return _Empresa_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Contrato_descIHist() As JoinCondition
            Get
                If _Contrato_descIHist_J  is nothing then
                    _Contrato_descIHist_J  = Me.TearOff.Contrato_descIHist
                End If
                return _Contrato_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property NumHist_DescIHist() As JoinCondition
            Get
                If _NumHist_DescIHist_J  is nothing then
                    _NumHist_DescIHist_J  = Me.TearOff.NumHist_DescIHist
                End If
                return _NumHist_DescIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Item_descIHist() As JoinCondition
            Get
                If _Item_descIHist_J  is nothing then
                    _Item_descIHist_J  = Me.TearOff.Item_descIHist
                End If
                return _Item_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Cod_DescIHist() As JoinCondition
            Get
                If _Cod_DescIHist_J  is nothing then
                    _Cod_DescIHist_J  = Me.TearOff.Cod_DescIHist
                End If
                return _Cod_DescIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Taxa_descIHist() As JoinCondition
            Get
                If _Taxa_descIHist_J  is nothing then
                    _Taxa_descIHist_J  = Me.TearOff.Taxa_descIHist
                End If
                return _Taxa_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property DtCriacao_descIHist() As JoinCondition
            Get
                If _DtCriacao_descIHist_J  is nothing then
                    _DtCriacao_descIHist_J  = Me.TearOff.DtCriacao_descIHist
                End If
                return _DtCriacao_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Venc_descIHist() As JoinCondition
            Get
                If _Venc_descIHist_J  is nothing then
                    _Venc_descIHist_J  = Me.TearOff.Venc_descIHist
                End If
                return _Venc_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property ItemProc_descIHist() As JoinCondition
            Get
                If _ItemProc_descIHist_J  is nothing then
                    _ItemProc_descIHist_J  = Me.TearOff.ItemProc_descIHist
                End If
                return _ItemProc_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Forn_descIHist() As JoinCondition
            Get
                If _Forn_descIHist_J  is nothing then
                    _Forn_descIHist_J  = Me.TearOff.Forn_descIHist
                End If
                return _Forn_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property CAP_descIHist() As JoinCondition
            Get
                If _CAP_descIHist_J  is nothing then
                    _CAP_descIHist_J  = Me.TearOff.CAP_descIHist
                End If
                return _CAP_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Quem_descIHist() As JoinCondition
            Get
                If _Quem_descIHist_J  is nothing then
                    _Quem_descIHist_J  = Me.TearOff.Quem_descIHist
                End If
                return _Quem_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property CodigoCmf_descIHist() As JoinCondition
            Get
                If _CodigoCmf_descIHist_J  is nothing then
                    _CodigoCmf_descIHist_J  = Me.TearOff.CodigoCmf_descIHist
                End If
                return _CodigoCmf_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property ChqNominal_descIHist() As JoinCondition
            Get
                If _ChqNominal_descIHist_J  is nothing then
                    _ChqNominal_descIHist_J  = Me.TearOff.ChqNominal_descIHist
                End If
                return _ChqNominal_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property Valor_descIHist() As JoinCondition
            Get
                If _Valor_descIHist_J  is nothing then
                    _Valor_descIHist_J  = Me.TearOff.Valor_descIHist
                End If
                return _Valor_descIHist_J 
            End Get
        End Property
		
        Public ReadOnly Property FornProcPrincipal_DescIHist() As JoinCondition
            Get
                If _FornProcPrincipal_DescIHist_J  is nothing then
                    _FornProcPrincipal_DescIHist_J  = Me.TearOff.FornProcPrincipal_DescIHist
                End If
                return _FornProcPrincipal_DescIHist_J 
            End Get
        End Property


    End Class

    ''' <summary>
    ''' List of the entity's joins, keyed by alias. Its indexer returns JoinClause wrappers instead
    ''' of the base JoinParameter.
    ''' </summary>
    <ComVisible(false)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, instead of throwing. Each call
		''' wraps the stored JoinParameter in a new JoinClause, so conditions live in the
		''' JoinParameter, not in the wrapper. Shadows hides the base Item so callers get the typed
		''' wrapper.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias yields Nothing. A caller must
                ' test the result before reading a column from it.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
		End Property

	End Class
#End Region

    ''' <summary>
    ''' Created and passed to Query.SetJoins only on the first read. Later reads return the same
    ''' list without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
		Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
	End Property


    ''' <summary>
    ''' Called by AddNew, Insert and Alter before anything else, so an Info that fails here never
    ''' reaches the row or the database.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        Try
            ' ValidaDadosNotNull is the only check called from here, so the Nothing test on
            ' Cod_DescIHist is all the validation AddNew, Insert and Alter apply.
            ValidaDadosNotNull(objDescItensContratoHistInfo)

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_DescIHist As String, ByVal Contrato_descIHist As Integer, ByVal Empresa_descIHist As Short, ByVal Item_descIHist As Short, ByVal NumHist_DescIHist As Integer)

    End Sub	

    ''' <summary>
    ''' Only Cod_DescIHist is checked, because it is the one key column of a reference type. The
    ''' other key columns are value types and cannot be Nothing. An empty string passes, since the
    ''' test is for Nothing only. Failing columns are listed with a trailing comma, for example
    ''' "Cod_DescIHist,", as the second argument of ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        ' Collects the names of failing columns. It stays "" when every check passes, and then
        ' nothing is thrown.
        Dim column As String = ""
        Try
            ' If the Info itself is Nothing, reading Cod_DescIHist throws first, and the Catch
            ' rethrows that exception as it is.
            If (objDescItensContratoHistInfo.Cod_DescIHist Is Nothing) Then column += "Cod_DescIHist,"

            If column <> "" Then
                ' The first argument is an empty string. The list of failing columns is passed in
                ' the second.
                Throw New ExceptionValoresInvalidos("", column)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row from the Info. If a loaded row already has the same key, that row is overwritten
    ''' instead of a second one being added, so two calls with one key leave one row. Validation
    ''' runs first, so a Nothing Cod_DescIHist throws before any row is touched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        Try
            ' Validation runs before the lookup and before MyBase.AddNew, so a rejected Info
            ' leaves the row count as it was.
            ValidaDados(objDescItensContratoHistInfo)
            ' An empty set cannot contain the key, so the lookup is skipped and a row is added
            ' directly.
            If Not (Me.RowCount() = 0) Then
                ' A match leaves the view on that row, and the assignments below then write to it.
                ' With no match EOF is set, and a new row is added instead.
                Me.FindByPrimaryKey(objDescItensContratoHistInfo)
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are assigned in both cases, including when an existing row was
            ' found.
            Me.Empresa_descIHist=objDescItensContratoHistInfo.Empresa_descIHist

            Me.Contrato_descIHist=objDescItensContratoHistInfo.Contrato_descIHist

            Me.NumHist_DescIHist=objDescItensContratoHistInfo.NumHist_DescIHist

            Me.Item_descIHist=objDescItensContratoHistInfo.Item_descIHist

            Me.Cod_DescIHist=objDescItensContratoHistInfo.Cod_DescIHist

            ' A nullable column is stored as DB null when the Info marks it null, instead of
            ' taking the Info's default value. The five key columns and
            ' FornProcPrincipal_DescIHist are always assigned without a null test.
            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.Taxa_descIHist)) Then
                ' The null marker is read with the Info's own ColumnNames, and the same name is
                ' used to null the column here. The Info and this entity therefore have to name
                ' their columns alike.
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.Taxa_descIHist)
            Else
                Me.Taxa_descIHist=objDescItensContratoHistInfo.Taxa_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.DtCriacao_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.DtCriacao_descIHist)
            Else
                Me.DtCriacao_descIHist=objDescItensContratoHistInfo.DtCriacao_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.Venc_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.Venc_descIHist)
            Else
                Me.Venc_descIHist=objDescItensContratoHistInfo.Venc_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.ItemProc_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.ItemProc_descIHist)
            Else
                Me.ItemProc_descIHist=objDescItensContratoHistInfo.ItemProc_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.Forn_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.Forn_descIHist)
            Else
                Me.Forn_descIHist=objDescItensContratoHistInfo.Forn_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.CAP_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.CAP_descIHist)
            Else
                Me.CAP_descIHist=objDescItensContratoHistInfo.CAP_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.Quem_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.Quem_descIHist)
            Else
                Me.Quem_descIHist=objDescItensContratoHistInfo.Quem_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.CodigoCmf_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.CodigoCmf_descIHist)
            Else
                Me.CodigoCmf_descIHist=objDescItensContratoHistInfo.CodigoCmf_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.ChqNominal_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.ChqNominal_descIHist)
            Else
                Me.ChqNominal_descIHist=objDescItensContratoHistInfo.ChqNominal_descIHist
            End If

            If (objDescItensContratoHistInfo.IsColumnNull(objDescItensContratoHistInfo.ColumnNames.Valor_descIHist)) Then
                Me.SetColumnNull(objDescItensContratoHistInfo.ColumnNames.Valor_descIHist)
            Else
                Me.Valor_descIHist=objDescItensContratoHistInfo.Valor_descIHist
            End If

            Me.FornProcPrincipal_DescIHist=objDescItensContratoHistInfo.FornProcPrincipal_DescIHist

        Catch ex As Exception
            ' An exception part way through leaves any row already added with the columns written
            ' so far. Nothing is undone here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a Nothing Cod_DescIHist stops the insert before MyBase.Insert is
    ''' called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        Try

            ValidaDados(objDescItensContratoHistInfo)
            ' The whole Info is passed to the base, which decides how its values reach the
            ' command.
            MyBase.Insert(objDescItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert. The update itself is done by MyBase.Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        Try
            ValidaDados(objDescItensContratoHistInfo)
            ' Same order as Insert: validate, then hand the Info to the base.
            MyBase.Alter(objDescItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The arguments are in the alphabetical order of GetPrimaryKeyFields. Only the key fields of
    ''' the Info are set, and the Info overload then removes the row from both the database and the
    ''' loaded rows.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_DescIHist As String, ByVal Contrato_descIHist As Integer, ByVal Empresa_descIHist As Short, ByVal Item_descIHist As Short, ByVal NumHist_DescIHist As Integer)
        Try
            ValidaDELETE(Cod_DescIHist, Contrato_descIHist, Empresa_descIHist, Item_descIHist, NumHist_DescIHist)
            ' Only the five key values are set on this Info. Its other columns keep whatever the
            ' Info's constructor gives them.
            Dim objDescItensContratoHistInfo As DescItensContratoHistInfo = New DescItensContratoHistInfo
            objDescItensContratoHistInfo.Empresa_descIHist=Empresa_descIHist
            objDescItensContratoHistInfo.Contrato_descIHist=Contrato_descIHist
            objDescItensContratoHistInfo.NumHist_DescIHist=NumHist_DescIHist
            objDescItensContratoHistInfo.Item_descIHist=Item_descIHist
            objDescItensContratoHistInfo.Cod_DescIHist=Cod_DescIHist
            ' Resolves to the Info overload below, which handles both the database and the loaded
            ' rows.
            Me.Delete(objDescItensContratoHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row from the database first and then, if rows are loaded, removes the matching
    ''' loaded row too, so the in-memory set stops showing a row the table no longer holds. Because
    ''' MyBase.Delete runs first, an exception from it leaves the loaded rows untouched. With
    ''' nothing loaded (RowCount 0), only the database step happens.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDescItensContratoHistInfo As DescItensContratoHistInfo)
        Dim objLinqDescItensContratoHist As DescItensContratoHist = New DescItensContratoHist
        Try
            ValidaDELETE(objDescItensContratoHistInfo.Cod_DescIHist, objDescItensContratoHistInfo.Contrato_descIHist, objDescItensContratoHistInfo.Empresa_descIHist, objDescItensContratoHistInfo.Item_descIHist, objDescItensContratoHistInfo.NumHist_DescIHist)
            MyBase.Delete(objDescItensContratoHistInfo)
            If Not (Me.RowCount = 0) Then
                ' The lookup below is read back through DefaultView.EOF, so it changes what
                ' DefaultView shows. Saving the position and filter here and restoring them at the
                ' end puts a caller who is walking the rows back where it was.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh Info with only the five key fields is enough for the lookup. The
                ' caller's non-key values play no part in finding the loaded row.
                Dim objDescItensContratoHistInfoAux As DescItensContratoHistInfo = New DescItensContratoHistInfo
                objDescItensContratoHistInfoAux.Empresa_descIHist=objDescItensContratoHistInfo.Empresa_descIHist
                objDescItensContratoHistInfoAux.Contrato_descIHist=objDescItensContratoHistInfo.Contrato_descIHist
                objDescItensContratoHistInfoAux.NumHist_DescIHist=objDescItensContratoHistInfo.NumHist_DescIHist
                objDescItensContratoHistInfoAux.Item_descIHist=objDescItensContratoHistInfo.Item_descIHist
                objDescItensContratoHistInfoAux.Cod_DescIHist=objDescItensContratoHistInfo.Cod_DescIHist
                Me.FindByPrimaryKey(objDescItensContratoHistInfoAux)
                ' EOF after the lookup means no loaded row has this key, so there is nothing to
                ' remove locally and only the restore follows.
                If Not (Me.DefaultView.EOF) Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                   ' Only the current row is affected, and the change is accepted at once. The row
                   ' is already gone from the database, so the local removal is not left pending
                   ' next to it.
                   Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Paired with ArmazenarPosicaoEFiltro above and reached on the same path, whether
                ' or not a row was removed.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. When EOF or BOF is set, as with no current row,
    ''' the Info is returned with nothing copied.
    ''' </summary>
    Public Function GetInfoData() As DescItensContratoHistInfo
        Dim objDescItensContratoHistInfo As DescItensContratoHistInfo = New DescItensContratoHistInfo
        ' OrElse stops at EOF, so BOF is read only when EOF is False.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' The five key columns are copied first, in the command key order.
            objDescItensContratoHistInfo.Empresa_descIHist=Me.Empresa_descIHist
            objDescItensContratoHistInfo.Contrato_descIHist=Me.Contrato_descIHist
            objDescItensContratoHistInfo.NumHist_DescIHist=Me.NumHist_DescIHist
            objDescItensContratoHistInfo.Item_descIHist=Me.Item_descIHist
            objDescItensContratoHistInfo.Cod_DescIHist=Me.Cod_DescIHist
            ' A null column is not copied, so the Info keeps its own state for it. The key columns
            ' and FornProcPrincipal_DescIHist are copied without a null test.
            If Not Me.IsColumnNull("Taxa_descIHist") Then
                objDescItensContratoHistInfo.Taxa_descIHist=Me.Taxa_descIHist
            End If

            If Not Me.IsColumnNull("DtCriacao_descIHist") Then
                objDescItensContratoHistInfo.DtCriacao_descIHist=Me.DtCriacao_descIHist
            End If

            If Not Me.IsColumnNull("Venc_descIHist") Then
                objDescItensContratoHistInfo.Venc_descIHist=Me.Venc_descIHist
            End If

            If Not Me.IsColumnNull("ItemProc_descIHist") Then
                objDescItensContratoHistInfo.ItemProc_descIHist=Me.ItemProc_descIHist
            End If

            If Not Me.IsColumnNull("Forn_descIHist") Then
                objDescItensContratoHistInfo.Forn_descIHist=Me.Forn_descIHist
            End If

            If Not Me.IsColumnNull("CAP_descIHist") Then
                objDescItensContratoHistInfo.CAP_descIHist=Me.CAP_descIHist
            End If

            If Not Me.IsColumnNull("Quem_descIHist") Then
                objDescItensContratoHistInfo.Quem_descIHist=Me.Quem_descIHist
            End If

            If Not Me.IsColumnNull("CodigoCmf_descIHist") Then
                objDescItensContratoHistInfo.CodigoCmf_descIHist=Me.CodigoCmf_descIHist
            End If

            If Not Me.IsColumnNull("ChqNominal_descIHist") Then
                objDescItensContratoHistInfo.ChqNominal_descIHist=Me.ChqNominal_descIHist
            End If

            If Not Me.IsColumnNull("Valor_descIHist") Then
                objDescItensContratoHistInfo.Valor_descIHist=Me.Valor_descIHist
            End If

            objDescItensContratoHistInfo.FornProcPrincipal_DescIHist=Me.FornProcPrincipal_DescIHist

        End If
        ' A new Info is returned on every call, never Nothing. With no current row it simply has
        ' nothing copied.
        Return objDescItensContratoHistInfo
    End Function

End Class
