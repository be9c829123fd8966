' Maps rows of the ItensNotaFiscal table onto an abstract entity built on SqlClientEntity, so a
' derived class is needed before it can be instantiated. The constructor sets QuerySource, and
' both loaders build their SELECT text from it and run it through LoadFromSql as an ADO text
' command. Once rows are loaded, each typed property reads or writes one column. It does this by
' passing the matching MyFields member and the literal column name to GetField, then converting
' through a type-specific base helper. The s_-prefixed properties sit on top of the typed ones:
' they map a null column to an empty string and an empty string back to a null column. Column
' names are also reachable through one lazily created ItensNotaFiscalColumnNames instance.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscal
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the per-column members handed to GetField by every accessor below; it is created with
    ''' the instance and never replaced, so all properties share it.
    ''' </summary>
    Private fields As New MyFields()

    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

#Region "Main clause stuff"

    ''' <summary>
    ''' QuerySource must be set before any load, since LoadAll and LoadByPrimaryKey both splice it
    ''' into their FROM clause; a derived class that changes it afterwards redirects both loaders.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensNotaFiscal"
    End Sub

    ''' <summary>
    ''' Adds nothing beyond the base call, but keeps an overridable point where derived classes can
    ''' extend new-row setup while still running MyBase.AddNew first.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Selects every row with no filter; parms stays Nothing because the statement has no
    ''' placeholders. Success, an empty table and a failed load are reported only through the
    ''' Boolean that LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row identified by the three key columns. The parameter types mirror the typed
    ''' properties: Short for EmpresaNf_inf and Num_inf, Integer for NumNf_inf. A caller holding a
    ''' wider number must convert it, and values outside Int16 range cannot be passed for the Short
    ''' keys.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal EmpresaNf_inf As Short, ByVal NumNf_inf As Integer, ByVal Num_inf As Short) As Boolean

        Dim parms As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        ' ListDictionary keeps insertion order, so anything built from parms sees EmpresaNf_inf,
        ' Num_inf, NumNf_inf in that order; adding an already present key would throw
        ' ArgumentException.
        parms.Add(_ItensNotaFiscal.Parameters.EmpresaNf_inf, EmpresaNf_inf)
        parms.Add(_ItensNotaFiscal.Parameters.Num_inf, Num_inf)
        parms.Add(_ItensNotaFiscal.Parameters.NumNf_inf, NumNf_inf)

        ' The declaration text built from parms is placed before the SELECT, so the parameters it
        ' declares exist when the WHERE condition appended later refers to them.
        Dim sqlDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' sqlWhere is still empty at this point, so sql ends at "WHERE "; the actual condition is
        ' only appended in the LoadFromSql call below, and the two steps must stay together.
        Dim sql As String = sqlDeclaration + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

        ' The key condition comes from the base class. For example, the final text is the
        ' declaration, then "SELECT * FROM [ItensNotaFiscal] WHERE ", then that condition.
        sqlWhere = Me.GetWherePrimaryKey()
        ' Parameters travel separately in parms and are bound to the text command, and the Boolean
        ' from LoadFromSql is passed straight back to the caller.
        Return Me.LoadFromSql(sql + sqlWhere, parms, CommandTypeEnum.adCmdText)

    End Function

#End Region

    'Column Names
    Private _columnNamesCOM As ItensNotaFiscalColumnNames

    ''' <summary>
    ''' Created on the first call and cached in _columnNamesCOM, so every later call on the same
    ''' entity returns that one instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensNotaFiscalColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New ItensNotaFiscalColumnNames()
        End If
        Return _columnNamesCOM
    End Function

#Region "Properties"

    ''' <summary>
    ''' EmpresaNf_inf is one of the three columns LoadByPrimaryKey filters on. Both get and set pass
    ''' the MyFields member plus the column name to GetField and convert through the Int16 helpers
    ''' GetShort and SetShort.
    ''' </summary>
    Public Overridable Property EmpresaNf_inf As System.Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.EmpresaNf_inf, "EmpresaNf_inf"))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(Me.GetField(Me.fields.EmpresaNf_inf, "EmpresaNf_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Num_inf is the second key column; its Int16 type matches the Short parameter of
    ''' LoadByPrimaryKey, so a value read here can be passed back unchanged.
    ''' </summary>
    Public Overridable Property Num_inf As System.Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.Num_inf, "Num_inf"))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(Me.GetField(Me.fields.Num_inf, "Num_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString and SetString. What the typed getter yields for a null
    ''' column is up to that helper, whereas s_Unid_inf below checks IsColumnNull and returns
    ''' String.Empty itself.
    ''' </summary>
    Public Overridable Property Unid_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Unid_inf, "Unid_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.Unid_inf, "Unid_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns use GetDouble and SetDouble, so values are binary floating point; a quantity
    ''' such as 0.1 is held as its nearest Double approximation, not as an exact decimal.
    ''' </summary>
    Public Overridable Property Qtde_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.Qtde_inf, "Qtde_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.Qtde_inf, "Qtde_inf"), Value)
        End Set
    End Property

    Public Overridable Property Desc_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Desc_inf, "Desc_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.Desc_inf, "Desc_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumNf_inf is Int32, the only key column wider than Int16, matching the Integer parameter of
    ''' LoadByPrimaryKey.
    ''' </summary>
    Public Overridable Property NumNf_inf As System.Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumNf_inf, "NumNf_inf"))
        End Get
        Set(ByVal Value As System.Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumNf_inf, "NumNf_inf"), Value)
        End Set
    End Property

    Public Overridable Property NumServ_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.NumServ_inf, "NumServ_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.NumServ_inf, "NumServ_inf"), Value)
        End Set
    End Property

    Public Overridable Property DescrServ_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.DescrServ_inf, "DescrServ_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.DescrServ_inf, "DescrServ_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValTotServ_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValTotServ_inf, "ValTotServ_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValTotServ_inf, "ValTotServ_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' CalcImposto_inf is a Byte and holds only 0 through 255; converting a larger or negative
    ''' number to Byte before assigning it raises an overflow.
    ''' </summary>
    Public Overridable Property CalcImposto_inf As System.Byte
        Get
            Return Me.GetByte(Me.GetField(Me.fields.CalcImposto_inf, "CalcImposto_inf"))
        End Get
        Set(ByVal Value As System.Byte)
            Me.SetByte(Me.GetField(Me.fields.CalcImposto_inf, "CalcImposto_inf"), Value)
        End Set
    End Property

    Public Overridable Property CFOP_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CFOP_inf, "CFOP_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.CFOP_inf, "CFOP_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValUnit_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValUnit_inf, "ValUnit_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValUnit_inf, "ValUnit_inf"), Value)
        End Set
    End Property

    Public Overridable Property Tipo_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.Tipo_inf, "Tipo_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.Tipo_inf, "Tipo_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumSTPis_inf and NumSTCofins_inf are Int32 and go through GetInteger and SetInteger, unlike
    ''' the Int16 columns that use GetShort and SetShort.
    ''' </summary>
    Public Overridable Property NumSTPis_inf As System.Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTPis_inf, "NumSTPis_inf"))
        End Get
        Set(ByVal Value As System.Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTPis_inf, "NumSTPis_inf"), Value)
        End Set
    End Property

    Public Overridable Property NumSTCofins_inf As System.Int32
        Get
            Return Me.GetInteger(Me.GetField(Me.fields.NumSTCofins_inf, "NumSTCofins_inf"))
        End Get
        Set(ByVal Value As System.Int32)
            Me.SetInteger(Me.GetField(Me.fields.NumSTCofins_inf, "NumSTCofins_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The PIS and COFINS base, percentage and value columns are independent Doubles; nothing in
    ''' these accessors derives one from another, so callers must keep them consistent.
    ''' </summary>
    Public Overridable Property ValBasePisDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBasePisDebito_inf, "ValBasePisDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBasePisDebito_inf, "ValBasePisDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property PorcPisDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcPisDebito_inf, "PorcPisDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcPisDebito_inf, "PorcPisDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValPisDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValPisDebito_inf, "ValPisDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValPisDebito_inf, "ValPisDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValBaseCofinsDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseCofinsDebito_inf, "ValBaseCofinsDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseCofinsDebito_inf, "ValBaseCofinsDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property PorcCofinsDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcCofinsDebito_inf, "PorcCofinsDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcCofinsDebito_inf, "PorcCofinsDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValCofinsDebito_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValCofinsDebito_inf, "ValCofinsDebito_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValCofinsDebito_inf, "ValCofinsDebito_inf"), Value)
        End Set
    End Property

    Public Overridable Property STPis_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.STPis_inf, "STPis_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.STPis_inf, "STPis_inf"), Value)
        End Set
    End Property

    Public Overridable Property STCofins_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.STCofins_inf, "STCofins_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.STCofins_inf, "STCofins_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValDesconto_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValDesconto_inf, "ValDesconto_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValDesconto_inf, "ValDesconto_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValBaseCalculoISS_inf, PorcISS_inf, ValISS_inf and the retained pair are stored as given;
    ''' the setters perform no calculation or range check of their own.
    ''' </summary>
    Public Overridable Property ValBaseCalculoISS_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValBaseCalculoISS_inf, "ValBaseCalculoISS_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValBaseCalculoISS_inf, "ValBaseCalculoISS_inf"), Value)
        End Set
    End Property

    Public Overridable Property PorcISS_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcISS_inf, "PorcISS_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcISS_inf, "PorcISS_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValISS_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValISS_inf, "ValISS_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValISS_inf, "ValISS_inf"), Value)
        End Set
    End Property

    Public Overridable Property PorcISSRetido_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.PorcISSRetido_inf, "PorcISSRetido_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.PorcISSRetido_inf, "PorcISSRetido_inf"), Value)
        End Set
    End Property

    Public Overridable Property ValISSRetido_inf As System.Double
        Get
            Return Me.GetDouble(Me.GetField(Me.fields.ValISSRetido_inf, "ValISSRetido_inf"))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(Me.GetField(Me.fields.ValISSRetido_inf, "ValISSRetido_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumApi_inf, NumMscPlc_inf and AnoPlc_inf are Int16 like the short key columns, so values
    ''' above 32767 cannot be stored through these properties.
    ''' </summary>
    Public Overridable Property NumApi_inf As System.Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumApi_inf, "NumApi_inf"))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(Me.GetField(Me.fields.NumApi_inf, "NumApi_inf"), Value)
        End Set
    End Property

    Public Overridable Property NumMscPlc_inf As System.Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumMscPlc_inf, "NumMscPlc_inf"))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(Me.GetField(Me.fields.NumMscPlc_inf, "NumMscPlc_inf"), Value)
        End Set
    End Property

    Public Overridable Property AnoPlc_inf As System.Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.AnoPlc_inf, "AnoPlc_inf"))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(Me.GetField(Me.fields.AnoPlc_inf, "AnoPlc_inf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ContaPlc_inf and the other columns declared after ValUnit_inf have no s_ wrapper in this
    ''' class, so clearing them to null goes through SetColumnNull rather than an empty-string
    ''' assignment.
    ''' </summary>
    Public Overridable Property ContaPlc_inf As System.String
        Get
            Return Me.GetString(Me.GetField(Me.fields.ContaPlc_inf, "ContaPlc_inf"))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(Me.GetField(Me.fields.ContaPlc_inf, "ContaPlc_inf"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The getter checks IsColumnNull first, so a null EmpresaNf_inf reads as String.Empty without
    ''' ever reaching GetShortAsString.
    ''' </summary>
    Public Overridable Property s_EmpresaNf_inf As System.String
        Get
            If IsColumnNull("EmpresaNf_inf") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaNf_inf, "EmpresaNf_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so assigning either
            ' Nothing or "" marks the column null. Any other text is converted by SetShortAsString
            ' and stored through the typed EmpresaNf_inf setter.
            If String.Empty = Value Then
                SetColumnNull("EmpresaNf_inf")
            Else
                ' For example, assigning "12" converts to 12 and writes via EmpresaNf_inf; how
                ' text such as "abc" or "40000" is handled is decided by SetShortAsString.
                EmpresaNf_inf = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty mapping as s_EmpresaNf_inf, applied to the Num_inf key column; assigning
    ''' "" leaves that key null on the row.
    ''' </summary>
    Public Overridable Property s_Num_inf As System.String
        Get
            If IsColumnNull("Num_inf") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(Me.fields.Num_inf, "Num_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("Num_inf")
            Else
                Num_inf = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Even for a String column the wrapper is needed: it turns a null Unid_inf into "" and turns
    ''' "" back into a null, instead of storing an empty string.
    ''' </summary>
    Public Overridable Property s_Unid_inf As System.String
        Get
            If IsColumnNull("Unid_inf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Unid_inf, "Unid_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("Unid_inf")
            Else
                Unid_inf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading a null Qtde_inf returns "" and writing "" back restores the null, so missing values
    ''' round-trip; non-empty text is parsed by SetDoubleAsString.
    ''' </summary>
    Public Overridable Property s_Qtde_inf As System.String
        Get
            If IsColumnNull("Qtde_inf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.Qtde_inf, "Qtde_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("Qtde_inf")
            Else
                Qtde_inf = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Desc_inf As System.String
        Get
            If IsColumnNull("Desc_inf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.Desc_inf, "Desc_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("Desc_inf")
            Else
                Desc_inf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Int32 helpers, because NumNf_inf is the Integer key column; "" clears it just as
    ''' for the Int16 keys.
    ''' </summary>
    Public Overridable Property s_NumNf_inf As System.String
        Get
            If IsColumnNull("NumNf_inf") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumNf_inf, "NumNf_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("NumNf_inf")
            Else
                NumNf_inf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumServ_inf As System.String
        Get
            If IsColumnNull("NumServ_inf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.NumServ_inf, "NumServ_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("NumServ_inf")
            Else
                NumServ_inf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescrServ_inf As System.String
        Get
            If IsColumnNull("DescrServ_inf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.DescrServ_inf, "DescrServ_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("DescrServ_inf")
            Else
                DescrServ_inf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ValTotServ_inf text is formatted by GetDoubleAsString on read and parsed by
    ''' SetDoubleAsString on write, and the typed setter stores the result.
    ''' </summary>
    Public Overridable Property s_ValTotServ_inf As System.String
        Get
            If IsColumnNull("ValTotServ_inf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValTotServ_inf, "ValTotServ_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("ValTotServ_inf")
            Else
                ValTotServ_inf = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the Byte helpers, so any text that is not empty ends up as a value from 0 to 255 in
    ''' CalcImposto_inf.
    ''' </summary>
    Public Overridable Property s_CalcImposto_inf As System.String
        Get
            If IsColumnNull("CalcImposto_inf") Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(Me.fields.CalcImposto_inf, "CalcImposto_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("CalcImposto_inf")
            Else
                CalcImposto_inf = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CFOP_inf text passes through SetStringAsString before the typed setter stores it, while ""
    ''' and Nothing null the column.
    ''' </summary>
    Public Overridable Property s_CFOP_inf As System.String
        Get
            If IsColumnNull("CFOP_inf") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.CFOP_inf, "CFOP_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("CFOP_inf")
            Else
                CFOP_inf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last of the string wrappers; like the others, it writes through the typed ValUnit_inf
    ''' property, so an override of that property also affects assignments made here.
    ''' </summary>
    Public Overridable Property s_ValUnit_inf As System.String
        Get
            If IsColumnNull("ValUnit_inf") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValUnit_inf, "ValUnit_inf"))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = Value Then
                SetColumnNull("ValUnit_inf")
            Else
                ValUnit_inf = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property

#End Region
End Class
