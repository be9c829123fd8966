' Maps rows of the VendaDistrato table onto an entity built on SqlClientEntity. The constructor
' fixes QuerySource, and the two load methods build SQL text from it and hand that text to the
' base LoadFromSql. Each column is exposed as a typed property that reads and writes through the
' base class: the entry from the shared MyFields instance and the column name go to GetField, and
' the result goes to the Get or Set helper for that column's type. The s_ properties put a string
' view over four key columns, mapping an empty string to a database null both ways and sending
' other text back through the typed properties. The class is MustInherit, so callers use a derived
' type, and a typed property overridden there is also what the string setters invoke.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaDistrato
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields instance per entity holds the per-column entries that every property passes to
    ''' GetField along with the column name; it is created with the object and never reassigned in
    ''' this class.
    ''' </summary>
    Private fields As New _VendaDistrato.MyFields()
    Private _whereClause As _VendaDistrato.WhereClause = Nothing
    Private _aggregateClause As _VendaDistrato.AggregateClause = Nothing
    Private _joins As _VendaDistrato.JoinsProxy = Nothing
    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until that method first runs.
    ''' </summary>
    Private store As _VendaDistrato.VendaDistratoColumnNames

    ''' <summary>
    ''' QuerySource is the table name both load methods splice into their SQL text, so it has to be
    ''' set before either is called; the constructor does this for every instance.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "VendaDistrato"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table. The text has no WHERE clause and no placeholders, so the
    ''' parameter list passed on is Nothing.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing

        ' The table name is used bare here, while LoadByPrimaryKey wraps it in square brackets.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row matching all five key values, and returns whatever LoadFromSql reports. The
    ''' keys come from _VendaDistrato.Parameters and are added in the order Empresa, Obra, NumVend,
    ''' NumVhist, Num, which is not the argument order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_vdd As Short, NumVend_vdd As Integer, NumVhist_vdd As Integer, Num_vdd As Integer, Obra_vdd As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim whereParameters As String = String.Empty
        parameters.Add(_VendaDistrato.Parameters.Empresa_vdd, Empresa_vdd)
        parameters.Add(_VendaDistrato.Parameters.Obra_vdd, Obra_vdd)
        parameters.Add(_VendaDistrato.Parameters.NumVend_vdd, NumVend_vdd)
        parameters.Add(_VendaDistrato.Parameters.NumVhist_vdd, NumVhist_vdd)
        parameters.Add(_VendaDistrato.Parameters.Num_vdd, Num_vdd)

        ' The command text starts with whatever UAUADODBUtil.CriaDeclaracaoParametros builds from
        ' this same parameter list, and the SELECT is appended after it, so both travel to
        ' LoadFromSql as one adCmdText command.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' whereParameters is still String.Empty here, so this line ends the text with " WHERE "
        ' and nothing after it; the condition itself is only added in the LoadFromSql call below.
        sql += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE " + whereParameters

        ' GetWherePrimaryKey supplies the condition text. Assigning it before the concatenation
        ' above would put the condition in twice. Example: for a condition C, the final text is
        ' the declarations, then "SELECT * FROM [VendaDistrato] WHERE ", then C.
        whereParameters = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql + whereParameters, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns one VendaDistratoColumnNames per entity: the first call creates it and stores it in
    ''' store, and every later call returns that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As VendaDistratoColumnNames

        If store Is Nothing Then
            store = New VendaDistratoColumnNames()
        End If

        Return store
    End Function

    ''' <summary>
    ''' Each typed property follows one pattern: GetField gets the fields entry and the literal
    ''' column name, and its result goes to the base helper for the property's type, here GetShort
    ''' and SetShort. The same literal is what s_Empresa_vdd tests with IsColumnNull.
    ''' </summary>
    Public Overridable Property Empresa_vdd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vdd, "Empresa_vdd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_vdd, "Empresa_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_vdd is the only String among the five key columns that LoadByPrimaryKey binds;
    ''' GetString and SetString carry it.
    ''' </summary>
    Public Overridable Property Obra_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_vdd, "Obra_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_vdd, "Obra_vdd"), Value)
        End Set
    End Property

    Public Overridable Property NumVend_vdd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_vdd, "NumVend_vdd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVend_vdd, "NumVend_vdd"), Value)
        End Set
    End Property

    Public Overridable Property NumVhist_vdd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVhist_vdd, "NumVhist_vdd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVhist_vdd, "NumVhist_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCalculo_vdd and the other DateTime columns read and write through GetDateTime and
    ''' SetDateTime.
    ''' </summary>
    Public Overridable Property DataCalculo_vdd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalculo_vdd, "DataCalculo_vdd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCalculo_vdd, "DataCalculo_vdd"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_vdd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_vdd, "DataCad_vdd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_vdd, "DataCad_vdd"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_vdd, "UsrCad_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_vdd, "UsrCad_vdd"), Value)
        End Set
    End Property

    Public Overridable Property DataAprov_vdd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_vdd, "DataAprov_vdd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_vdd, "DataAprov_vdd"), Value)
        End Set
    End Property

    Public Overridable Property UsrAprov_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_vdd, "UsrAprov_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAprov_vdd, "UsrAprov_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns such as StatusAprov_vdd pass through GetByte and SetByte, so a value outside 0
    ''' to 255 fails in the conversion to Byte before the setter runs.
    ''' </summary>
    Public Overridable Property StatusAprov_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.StatusAprov_vdd, "StatusAprov_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.StatusAprov_vdd, "StatusAprov_vdd"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaProc_vdd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_vdd, "EmpresaProc_vdd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_vdd, "EmpresaProc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_vdd, "ObraProc_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_vdd, "ObraProc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_vdd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_vdd, "NumProc_vdd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_vdd, "NumProc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CorrigirProd_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrigirProd_vdd, "CorrigirProd_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrigirProd_vdd, "CorrigirProd_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ComPlanoIdxProd_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ComPlanoIdxProd_vdd, "ComPlanoIdxProd_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ComPlanoIdxProd_vdd, "ComPlanoIdxProd_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CodIdxProd_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIdxProd_vdd, "CodIdxProd_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIdxProd_vdd, "CodIdxProd_vdd"), Value)
        End Set
    End Property

    Public Overridable Property GrupoIdxProd_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.GrupoIdxProd_vdd, "GrupoIdxProd_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.GrupoIdxProd_vdd, "GrupoIdxProd_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CorrigirParc_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrigirParc_vdd, "CorrigirParc_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrigirParc_vdd, "CorrigirParc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ComPlanoIdxParc_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ComPlanoIdxParc_vdd, "ComPlanoIdxParc_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ComPlanoIdxParc_vdd, "ComPlanoIdxParc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CodIdxParc_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodIdxParc_vdd, "CodIdxParc_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodIdxParc_vdd, "CodIdxParc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CorrigirCustaSeg_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CorrigirCustaSeg_vdd, "CorrigirCustaSeg_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CorrigirCustaSeg_vdd, "CorrigirCustaSeg_vdd"), Value)
        End Set
    End Property

    Public Overridable Property DevPorcMin_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.DevPorcMin_vdd, "DevPorcMin_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.DevPorcMin_vdd, "DevPorcMin_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' PorcMinRec_vdd, ValTotDistrato_vdd and ValCessao_vdd are Double, so these amounts are held
    ''' as binary floating point through GetDouble and SetDouble.
    ''' </summary>
    Public Overridable Property PorcMinRec_vdd As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcMinRec_vdd, "PorcMinRec_vdd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcMinRec_vdd, "PorcMinRec_vdd"), Value)
        End Set
    End Property

    Public Overridable Property AbaterCustaSeg_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AbaterCustaSeg_vdd, "AbaterCustaSeg_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AbaterCustaSeg_vdd, "AbaterCustaSeg_vdd"), Value)
        End Set
    End Property

    Public Overridable Property AbaterDesc_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.AbaterDesc_vdd, "AbaterDesc_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.AbaterDesc_vdd, "AbaterDesc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property NumParcDev_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumParcDev_vdd, "NumParcDev_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumParcDev_vdd, "NumParcDev_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ValTotDistrato_vdd As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTotDistrato_vdd, "ValTotDistrato_vdd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTotDistrato_vdd, "ValTotDistrato_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ValCessao_vdd As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCessao_vdd, "ValCessao_vdd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCessao_vdd, "ValCessao_vdd"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_vdd, "Anexos_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_vdd, "Anexos_vdd"), Value)
        End Set
    End Property

    Public Overridable Property DataVenc_vdd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataVenc_vdd, "DataVenc_vdd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataVenc_vdd, "DataVenc_vdd"), Value)
        End Set
    End Property

    Public Overridable Property FrequenciaDia_vdd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.FrequenciaDia_vdd, "FrequenciaDia_vdd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.FrequenciaDia_vdd, "FrequenciaDia_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' GerarProcPgto_vdd and PermitirGerarProcDistNaoAprov_vdd are the two Boolean columns, handled
    ''' by GetBoolean and SetBoolean.
    ''' </summary>
    Public Overridable Property GerarProcPgto_vdd As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.GerarProcPgto_vdd, "GerarProcPgto_vdd"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.GerarProcPgto_vdd, "GerarProcPgto_vdd"), Value)
        End Set
    End Property

    Public Overridable Property TipoDistrato_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDistrato_vdd, "TipoDistrato_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoDistrato_vdd, "TipoDistrato_vdd"), Value)
        End Set
    End Property

    Public Overridable Property DataAssinatura_vdd As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAssinatura_vdd, "DataAssinatura_vdd"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAssinatura_vdd, "DataAssinatura_vdd"), Value)
        End Set
    End Property

    Public Overridable Property CategDistrato_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CategDistrato_vdd, "CategDistrato_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CategDistrato_vdd, "CategDistrato_vdd"), Value)
        End Set
    End Property

    Public Overridable Property PermitirGerarProcDistNaoAprov_vdd As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.PermitirGerarProcDistNaoAprov_vdd, "PermitirGerarProcDistNaoAprov_vdd"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.PermitirGerarProcDistNaoAprov_vdd, "PermitirGerarProcDistNaoAprov_vdd"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaBanco_vdd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaBanco_vdd, "EmpresaBanco_vdd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaBanco_vdd, "EmpresaBanco_vdd"), Value)
        End Set
    End Property

    Public Overridable Property NumeroBanco_vdd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumeroBanco_vdd, "NumeroBanco_vdd"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumeroBanco_vdd, "NumeroBanco_vdd"), Value)
        End Set
    End Property

    Public Overridable Property ContaBanco_vdd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ContaBanco_vdd, "ContaBanco_vdd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ContaBanco_vdd, "ContaBanco_vdd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_vdd is the fifth key column bound by LoadByPrimaryKey, although it is declared after the
    ''' non-key columns.
    ''' </summary>
    Public Overridable Property Num_vdd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_vdd, "Num_vdd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_vdd, "Num_vdd"), Value)
        End Set
    End Property

    Public Overridable Property TipoAditivo_vdd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAditivo_vdd, "TipoAditivo_vdd"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoAditivo_vdd, "TipoAditivo_vdd"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The getter tests IsColumnNull on the column name before reading, so a null column yields
    ''' String.Empty without calling GetShortAsString. Example: a row with Empresa_vdd null gives
    ''' "", while a value of 3 gives whatever GetShortAsString makes of 3.
    ''' </summary>
    Public Overridable Property s_Empresa_vdd As String
        Get
            If MyBase.IsColumnNull("Empresa_vdd") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vdd, "Empresa_vdd"))
            End If
        End Get
        Set(ByVal Value As String)
            ' The VB = operator treats Nothing as equal to String.Empty, so both "" and Nothing
            ' mark the column null; any other text is converted by SetShortAsString and then
            ' stored.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_vdd")
            Else
                ' Assigning through Me.Empresa_vdd rather than calling SetShort directly means an
                ' override of that property in a derived class also runs here.
                Me.Empresa_vdd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as s_Empresa_vdd, so an empty Obra_vdd value cannot be stored through this
    ''' property: "" becomes a database null instead.
    ''' </summary>
    Public Overridable Property s_Obra_vdd As String
        Get
            If MyBase.IsColumnNull("Obra_vdd") Then
                Return String.Empty
            Else
                ' GetStringAsString runs only when the column is not null, so a null Obra_vdd
                ' never reaches it.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vdd, "Obra_vdd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_vdd")
            Else
                Me.Obra_vdd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer view of NumVend_vdd: text such as "42" goes through SetIntegerAsString and then the
    ''' Integer property, while "" or Nothing nulls the column.
    ''' </summary>
    Public Overridable Property s_NumVend_vdd As String
        Get
            If MyBase.IsColumnNull("NumVend_vdd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_vdd, "NumVend_vdd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVend_vdd")
            Else
                Me.NumVend_vdd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like the other string views, this one tests nullness by a literal column name and reads by
    ''' GetField with another copy of it, so both literals have to stay in step or the null check
    ''' and the read would refer to different columns.
    ''' </summary>
    Public Overridable Property s_NumVhist_vdd As String
        Get
            If MyBase.IsColumnNull("NumVhist_vdd") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVhist_vdd, "NumVhist_vdd"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVhist_vdd")
            Else
                Me.NumVhist_vdd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


End Class
