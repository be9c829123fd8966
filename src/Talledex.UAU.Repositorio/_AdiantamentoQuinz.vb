' Maps rows of the AdiantamentoQuinz source onto a typed entity built on SqlClientEntity. The
' constructor sets QuerySource, which both loaders splice into their SELECT text. LoadAll reads
' every row with no parameters, while LoadByPrimaryKey binds the DataFolha_AdQ and NumCapRH_AdQ
' values and appends the key condition that the base class generates. Once rows are loaded, each
' typed property reads or writes one column through GetField and the base class's typed getters
' and setters. The s_ properties expose the same columns as text: an empty string becomes a
' database null, and any other text is converted and passed to the typed setter.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _AdiantamentoQuinz
	Inherits SqlClientEntity

    ''' <summary>
    ''' Every GetField call below receives this per-instance MyFields object as its first argument,
    ''' together with the column's name, so all column access goes through this one object.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' These three start as Nothing, and none of the members below read or assign them, so loading
    ''' and property access work while they are unset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource must hold a usable table or view name before any load. LoadAll concatenates it
    ''' bare after FROM, while LoadByPrimaryKey wraps it in square brackets, so the name has to work
    ''' in both forms.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "AdiantamentoQuinz"
    End Sub

    ''' <summary>
    ''' This only delegates to SqlClientEntity.AddNew, so a new row behaves exactly as in the base
    ''' class. A subclass that overrides it again needs to call MyBase.AddNew to keep that
    ''' behaviour.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Runs an unfiltered SELECT over QuerySource with no row limit, so the whole source is read
    ''' into the entity. It returns LoadFromSql's Boolean unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed instead of a parameter list because the query text has no filter and
        ' therefore nothing to bind.
        Dim paramList As ListDictionary = Nothing
        ' adCmdText makes ADO run the string as a SQL statement, not as a stored procedure or a
        ' table name.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The two arguments are the key columns. For example, a call with a payroll date and 2 puts
    ''' both values into paramList, and the query returns only the rows that match both.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal DataFolha_AdQ As DateTime, ByVal NumCapRH_AdQ As Integer) As Boolean
        Dim paramList As ListDictionary = New ListDictionary()
        ' sqlWhere stays empty while the SELECT text is assembled. The key condition is assigned
        ' only afterwards and attached in the final LoadFromSql call.
        Dim sqlWhere As String = ""
        ' The keys come from the Parameters type and the values are the caller's arguments. The
        ' same list is turned into declaration text and also passed to LoadFromSql, so both uses
        ' see identical entries.
        paramList.Add(Parameters.DataFolha_AdQ, DataFolha_AdQ)
        paramList.Add(Parameters.NumCapRH_AdQ, NumCapRH_AdQ)
        ' The text that CriaDeclaracaoParametros builds from paramList goes first in the batch,
        ' ahead of the SELECT.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' sqlWhere is still empty here, so the query ends with "WHERE ". Swapping this statement
        ' with the next would put the key condition into the text twice: once here and once in the
        ' LoadFromSql call.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' GetWherePrimaryKey supplies the condition text for the key columns. It is joined
        ' directly after "WHERE ", so the statement reads SELECT * FROM [AdiantamentoQuinz] WHERE
        ' followed by that condition.
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' The declaration text, the SELECT and the condition run as one command text, with
        ' paramList supplying the values; LoadFromSql's Boolean is returned unchanged.
        Return MyBase.LoadFromSql(query & sqlWhere, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Static keeps colNames alive between calls on the same instance. The first call creates an
    ''' AdiantamentoQuinzColumnNames, and every later call on that instance returns that same
    ''' object; a different entity instance builds its own.
    ''' </summary>
    Public Function ColumnNamesCOM() As AdiantamentoQuinzColumnNames
        Static colNames As AdiantamentoQuinzColumnNames
        If colNames Is Nothing Then
            colNames = New AdiantamentoQuinzColumnNames()
        End If
        Return colNames
    End Function

    ''' <summary>
    ''' NumCapRH_AdQ is one of the two key columns that LoadByPrimaryKey filters on. Like every
    ''' typed property below, it finds its column through GetField, using the MyFields entry and the
    ''' column name, and then converts with the matching typed getter or setter.
    ''' </summary>
    Public Overridable Property NumCapRH_AdQ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_AdQ, "NumCapRH_AdQ"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_AdQ, "NumCapRH_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short holds -32768 through 32767. Text written through s_Empresa_AdQ is converted by
    ''' SetShortAsString before it reaches this setter.
    ''' </summary>
    Public Overridable Property Empresa_AdQ() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_AdQ, "Empresa_AdQ"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_AdQ, "Empresa_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property Obra_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_AdQ, "Obra_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_AdQ, "Obra_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataFolha_AdQ is the other key column; LoadByPrimaryKey binds its argument under
    ''' Parameters.DataFolha_AdQ.
    ''' </summary>
    Public Overridable Property DataFolha_AdQ() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_AdQ, "DataFolha_AdQ"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_AdQ, "DataFolha_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double is binary floating point, so a value such as 0.1 is held only approximately. Sums of
    ''' this and the other Double columns can therefore differ from decimal arithmetic in the last
    ''' digits.
    ''' </summary>
    Public Overridable Property ValorAdiant_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorAdiant_AdQ, "ValorAdiant_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorAdiant_AdQ, "ValorAdiant_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorRemuneracao_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorRemuneracao_AdQ, "ValorRemuneracao_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorRemuneracao_AdQ, "ValorRemuneracao_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorIrrf_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorIrrf_AdQ, "ValorIrrf_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorIrrf_AdQ, "ValorIrrf_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Short code column, with the same range limits as Empresa_AdQ.
    ''' </summary>
    Public Overridable Property CodProvDesc_AdQ() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.CodProvDesc_AdQ, "CodProvDesc_AdQ"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.CodProvDesc_AdQ, "CodProvDesc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorProvDesc_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorProvDesc_AdQ, "ValorProvDesc_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorProvDesc_AdQ, "ValorProvDesc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorArredRem_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorArredRem_AdQ, "ValorArredRem_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorArredRem_AdQ, "ValorArredRem_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorTransporte_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTransporte_AdQ, "ValorTransporte_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTransporte_AdQ, "ValorTransporte_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property QtdeHoras_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeHoras_AdQ, "QtdeHoras_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.QtdeHoras_AdQ, "QtdeHoras_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorArred_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorArred_AdQ, "ValorArred_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorArred_AdQ, "ValorArred_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValorAdicional_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorAdicional_AdQ, "ValorAdicional_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorAdicional_AdQ, "ValorAdicional_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_AdQ, "UsrCad_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_AdQ, "UsrCad_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A DateTime column read and written through GetDateTime and SetDateTime; s_ text access to it
    ''' would need SetDateTimeAsString, as s_DataFolha_AdQ does.
    ''' </summary>
    Public Overridable Property DataCad_AdQ() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_AdQ, "DataCad_AdQ"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_AdQ, "DataCad_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_AdQ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_AdQ, "NumProc_AdQ"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_AdQ, "NumProc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ObraProc_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObraProc_AdQ, "ObraProc_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObraProc_AdQ, "ObraProc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property EmpresaProc_AdQ() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.EmpresaProc_AdQ, "EmpresaProc_AdQ"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.EmpresaProc_AdQ, "EmpresaProc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValProventos_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValProventos_AdQ, "ValProventos_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValProventos_AdQ, "ValProventos_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValDescontos_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDescontos_AdQ, "ValDescontos_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValDescontos_AdQ, "ValDescontos_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValBruto_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValBruto_AdQ, "ValBruto_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValBruto_AdQ, "ValBruto_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValTribIrrf_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValTribIrrf_AdQ, "ValTribIrrf_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValTribIrrf_AdQ, "ValTribIrrf_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain Double; nothing here converts it or limits it to a percentage range.
    ''' </summary>
    Public Overridable Property PorcAliqIrrf_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcAliqIrrf_AdQ, "PorcAliqIrrf_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcAliqIrrf_AdQ, "PorcAliqIrrf_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property DataPgto_AdQ() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_AdQ, "DataPgto_AdQ"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_AdQ, "DataPgto_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property CAP_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CAP_AdQ, "CAP_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CAP_AdQ, "CAP_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property DataPrevistaPgto_AdQ() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_AdQ, "DataPrevistaPgto_AdQ"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_AdQ, "DataPrevistaPgto_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property ValSalBase_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValSalBase_AdQ, "ValSalBase_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValSalBase_AdQ, "ValSalBase_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property CodCargo_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCargo_AdQ, "CodCargo_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCargo_AdQ, "CodCargo_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property NumFunc_AdQ() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumFunc_AdQ, "NumFunc_AdQ"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumFunc_AdQ, "NumFunc_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property CodDep_AdQ() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodDep_AdQ, "CodDep_AdQ"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodDep_AdQ, "CodDep_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property BaseBrutaIRRF_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.BaseBrutaIRRF_AdQ, "BaseBrutaIRRF_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.BaseBrutaIRRF_AdQ, "BaseBrutaIRRF_AdQ"), Value)
        End Set
    End Property

    Public Overridable Property VlrDedIRRFDependente_AdQ() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.VlrDedIRRFDependente_AdQ, "VlrDedIRRFDependente_AdQ"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.VlrDedIRRFDependente_AdQ, "VlrDedIRRFDependente_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte limits the values to 0 through 255, and any value written goes through SetByte.
    ''' </summary>
    Public Overridable Property IndicaCalculoIRRF_AdQ() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IndicaCalculoIRRF_AdQ, "IndicaCalculoIRRF_AdQ"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IndicaCalculoIRRF_AdQ, "IndicaCalculoIRRF_AdQ"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of NumCapRH_AdQ. Reading returns String.Empty for a null column and otherwise the
    ''' integer as text. Writing String.Empty nulls the column; any other text is parsed by
    ''' SetIntegerAsString and stored through the typed property, so "42" becomes 42 and reaches
    ''' SetInteger.
    ''' </summary>
    Public Overridable Property s_NumCapRH_AdQ() As String
        Get
            ' IsColumnNull is checked first, so a null column never reaches the typed getter.
            If MyBase.IsColumnNull("NumCapRH_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_AdQ, "NumCapRH_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats Nothing as equal to an empty string, so assigning Nothing
            ' also nulls the column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_AdQ")
            Else
                ' Writing through Me.NumCapRH_AdQ instead of calling SetInteger directly means an
                ' override of the typed property in a subclass also applies to text writes.
                Me.NumCapRH_AdQ = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for a Short column: empty text nulls Empresa_AdQ, and other text goes through
    ''' SetShortAsString and then the typed Empresa_AdQ setter.
    ''' </summary>
    Public Overridable Property s_Empresa_AdQ() As String
        Get
            If MyBase.IsColumnNull("Empresa_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_AdQ, "Empresa_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_AdQ")
            Else
                Me.Empresa_AdQ = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a String column the text is passed through GetStringAsString and SetStringAsString. Even
    ''' so, an empty string still stores null, never an empty value.
    ''' </summary>
    Public Overridable Property s_Obra_AdQ() As String
        Get
            If MyBase.IsColumnNull("Obra_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_AdQ, "Obra_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_AdQ")
            Else
                Me.Obra_AdQ = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text writes go through SetDateTimeAsString, so the accepted date format is whatever that
    ''' base method parses. Empty text nulls this key column.
    ''' </summary>
    Public Overridable Property s_DataFolha_AdQ() As String
        Get
            If MyBase.IsColumnNull("DataFolha_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_AdQ, "DataFolha_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataFolha_AdQ")
            Else
                Me.DataFolha_AdQ = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For Double columns an empty string stores null, not zero. A cleared value and 0 therefore
    ''' stay distinguishable when read back through the s_ getter: the first gives String.Empty, the
    ''' second gives GetDoubleAsString's text for zero.
    ''' </summary>
    Public Overridable Property s_ValorAdiant_AdQ() As String
        Get
            If MyBase.IsColumnNull("ValorAdiant_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorAdiant_AdQ, "ValorAdiant_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorAdiant_AdQ")
            Else
                Me.ValorAdiant_AdQ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-or-parse rule as s_ValorAdiant_AdQ, applied to ValorRemuneracao_AdQ.
    ''' </summary>
    Public Overridable Property s_ValorRemuneracao_AdQ() As String
        Get
            If MyBase.IsColumnNull("ValorRemuneracao_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorRemuneracao_AdQ, "ValorRemuneracao_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorRemuneracao_AdQ")
            Else
                Me.ValorRemuneracao_AdQ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-or-parse rule, applied to ValorIrrf_AdQ.
    ''' </summary>
    Public Overridable Property s_ValorIrrf_AdQ() As String
        Get
            If MyBase.IsColumnNull("ValorIrrf_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorIrrf_AdQ, "ValorIrrf_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorIrrf_AdQ")
            Else
                Me.ValorIrrf_AdQ = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same Short conversion as s_Empresa_AdQ: empty text nulls CodProvDesc_AdQ, and other
    ''' text goes through SetShortAsString and the typed setter.
    ''' </summary>
    Public Overridable Property s_CodProvDesc_AdQ() As String
        Get
            If MyBase.IsColumnNull("CodProvDesc_AdQ") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodProvDesc_AdQ, "CodProvDesc_AdQ"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodProvDesc_AdQ")
            Else
                ' Writing through the typed property means an override of CodProvDesc_AdQ in a
                ' subclass also applies to text writes.
                Me.CodProvDesc_AdQ = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

End Class
