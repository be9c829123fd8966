' Maps one row of the PendenciaFinanceiraHCMRateio source to typed properties and loads rows from
' it with text SQL built on QuerySource. The load methods assemble SELECT statements and pass
' them, with a parameter dictionary and the ADODB text command type, to the base class's
' LoadFromSql. Each column property pairs a descriptor from the private MyFields instance with the
' column name, passes both to the base GetField, and reads or writes the result through a typed
' base accessor. The string property s_Num_pfhr adds a text view of the key column in which an
' empty string stands for a database null.
#Region "Imports directives"

Imports System
Imports System.Data
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

#End Region

Partial Public MustInherit Class _PendenciaFinanceiraHCMRateio
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one descriptor per column. Every property passes its member from this instance to
    ''' GetField together with the literal column name, so a column rename must change both the
    ''' MyFields member and the string in the accessor.
    ''' </summary>
    Private fields As _PendenciaFinanceiraHCMRateio.MyFields = New _PendenciaFinanceiraHCMRateio.MyFields()
    Private _whereClause As _PendenciaFinanceiraHCMRateio.WhereClause = Nothing
    Private _aggregateClause As _PendenciaFinanceiraHCMRateio.AggregateClause = Nothing
    Private _joins As _PendenciaFinanceiraHCMRateio.JoinsProxy = Nothing
    ''' <summary>
    ''' Filled on first use by ColumnNamesCOM, so it stays Nothing until that method is called.
    ''' </summary>
    Private _columnNamesCOM As _PendenciaFinanceiraHCMRateio.PendenciaFinanceiraHCMRateioColumnNames

    ''' <summary>
    ''' QuerySource is the only table name both load methods use, so changing this value retargets
    ''' LoadAll and LoadByPrimaryKey together.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "PendenciaFinanceiraHCMRateio"
    End Sub
    
    ''' <summary>
    ''' Adds nothing beyond the base AddNew. Because the class is MustInherit, a derived class can
    ''' still override this member again.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    ''' <summary>
    ''' Passes a Nothing parameter dictionary because the statement has no placeholders. The table
    ''' name is concatenated without brackets, unlike in LoadByPrimaryKey. The Boolean comes
    ''' straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    
    End Function

    ''' <summary>
    ''' Builds "declarations + SELECT * FROM [source] WHERE + key condition" and runs it as text.
    ''' For example, Num_pfhr = 42 gives a one-entry dictionary holding 42 under the name from
    ''' Parameters.Num_pfhr, and the key condition comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pfhr As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""
        
        ' The dictionary key must be the same name that the declaration text and the primary-key
        ' condition refer to, or the condition would reference an undeclared parameter.
        parameters.Add(_PendenciaFinanceiraHCMRateio.Parameters.Num_pfhr, Num_pfhr)
    
        ' The text built from the dictionary is placed ahead of the SELECT, so the SQL sent to the
        ' server declares the parameter before the query that uses it.
        Dim sqlDeclareParameter As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        
        ' At this point where is still the empty string, so this line adds only the text up to
        ' "WHERE ". The condition itself is joined on in the LoadFromSql call below.
        sqlDeclareParameter = sqlDeclareParameter & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
        
        where = MyBase.GetWherePrimaryKey()
        
        ' The concatenation here completes the statement. Moving it before the GetWherePrimaryKey
        ' assignment would send a query ending in a bare WHERE.
        Return MyBase.LoadFromSql(sqlDeclareParameter & where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    
    End Function
    
    
    ''' <summary>
    ''' Creates the column-names object lazily and returns that same instance on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As PendenciaFinanceiraHCMRateioColumnNames
        If (Me._columnNamesCOM Is Nothing) Then
            Me._columnNamesCOM = New PendenciaFinanceiraHCMRateioColumnNames()
        End If
        Return Me._columnNamesCOM
    End Function
    
    ''' <summary>
    ''' The key column that LoadByPrimaryKey filters on. The string view s_Num_pfhr also writes
    ''' through this setter.
    ''' </summary>
    Public Overridable Property Num_pfhr As Integer
        Get
            ' Every typed property follows this shape: GetField resolves the column from its
            ' MyFields descriptor and name, then a typed base accessor reads the value. The setter
            ' mirrors it with the matching Set method.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_pfhr, "Num_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_pfhr, "Num_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property NumPfh_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumPfh_pfhr, "NumPfh_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumPfh_pfhr, "NumPfh_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Typed Double, as is ValRat_pfhr. Values therefore pass through GetDouble/SetDouble as binary
    ''' floating point, not as a decimal type.
    ''' </summary>
    Public Overridable Property DhiPen_pfhr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.DhiPen_pfhr, "DhiPen_pfhr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.DhiPen_pfhr, "DhiPen_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns go through GetString/SetString. Unlike s_Num_pfhr, this property does no
    ''' mapping of empty text to null.
    ''' </summary>
    Public Overridable Property TipTit_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipTit_pfhr, "TipTit_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipTit_pfhr, "TipTit_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodFor_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodFor_pfhr, "CodFor_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodFor_pfhr, "CodFor_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodRat_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRat_pfhr, "CodRat_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRat_pfhr, "CodRat_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodCcu_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCcu_pfhr, "CodCcu_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodCcu_pfhr, "CodCcu_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodPrj_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPrj_pfhr, "CodPrj_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPrj_pfhr, "CodPrj_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short columns (CodFas, CodCif, TipCol, CodDep, CodSin, CodNtg, OriGps, TipCif) use
    ''' GetShort/SetShort. Assigning a value outside the Short range fails in the caller's
    ''' conversion, before the setter runs.
    ''' </summary>
    Public Overridable Property CodFas_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodFas_pfhr, "CodFas_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodFas_pfhr, "CodFas_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodRed_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRed_pfhr, "CodRed_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRed_pfhr, "CodRed_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CtaFin_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CtaFin_pfhr, "CtaFin_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CtaFin_pfhr, "CtaFin_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property TipTis_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipTis_pfhr, "TipTis_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipTis_pfhr, "TipTis_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodCif_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodCif_pfhr, "CodCif_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodCif_pfhr, "CodCif_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodTrs_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodTrs_pfhr, "CodTrs_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodTrs_pfhr, "CodTrs_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property SerNfi_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.SerNfi_pfhr, "SerNfi_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.SerNfi_pfhr, "SerNfi_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Date columns (VncTit, IniPer, IniFer, DatDem, DatEnt, DatEmi, DtCad) use the DateTime
    ''' accessors and are typed as VB Date.
    ''' </summary>
    Public Overridable Property VncTit_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.VncTit_pfhr, "VncTit_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.VncTit_pfhr, "VncTit_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property TipCol_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipCol_pfhr, "TipCol_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipCol_pfhr, "TipCol_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property NumCad_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCad_pfhr, "NumCad_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCad_pfhr, "NumCad_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodCal_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodCal_pfhr, "CodCal_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodCal_pfhr, "CodCal_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property IniPer_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.IniPer_pfhr, "IniPer_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.IniPer_pfhr, "IniPer_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property IniFer_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.IniFer_pfhr, "IniFer_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.IniFer_pfhr, "IniFer_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property DatDem_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatDem_pfhr, "DatDem_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatDem_pfhr, "DatDem_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodDep_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodDep_pfhr, "CodDep_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodDep_pfhr, "CodDep_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodSin_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodSin_pfhr, "CodSin_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodSin_pfhr, "CodSin_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Despite its prefix, this column is typed Integer here, not Double like ValRat_pfhr.
    ''' </summary>
    Public Overridable Property RatGps_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.RatGps_pfhr, "RatGps_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.RatGps_pfhr, "RatGps_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property StsOpr_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.StsOpr_pfhr, "StsOpr_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.StsOpr_pfhr, "StsOpr_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property TipAgr_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipAgr_pfhr, "TipAgr_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipAgr_pfhr, "TipAgr_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodNtg_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodNtg_pfhr, "CodNtg_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodNtg_pfhr, "CodNtg_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property ValRat_pfhr As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValRat_pfhr, "ValRat_pfhr"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValRat_pfhr, "ValRat_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property NumTit_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumTit_pfhr, "NumTit_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumTit_pfhr, "NumTit_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property OriGps_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.OriGps_pfhr, "OriGps_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.OriGps_pfhr, "OriGps_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property CodOem_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodOem_pfhr, "CodOem_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodOem_pfhr, "CodOem_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property DatEnt_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatEnt_pfhr, "DatEnt_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatEnt_pfhr, "DatEnt_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property DatEmi_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatEmi_pfhr, "DatEmi_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatEmi_pfhr, "DatEmi_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property ModPag_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ModPag_pfhr, "ModPag_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ModPag_pfhr, "ModPag_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property FilSap_pfhr As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.FilSap_pfhr, "FilSap_pfhr"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.FilSap_pfhr, "FilSap_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property TipCif_pfhr As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipCif_pfhr, "TipCif_pfhr"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipCif_pfhr, "TipCif_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only column typed Long, and so the only one that goes through GetLong/SetLong.
    ''' </summary>
    Public Overridable Property CodUsu_pfhr As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.CodUsu_pfhr, "CodUsu_pfhr"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.CodUsu_pfhr, "CodUsu_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pfhr, "UsrCad_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pfhr, "UsrCad_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property DtCad_pfhr As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtCad_pfhr, "DtCad_pfhr"))
        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtCad_pfhr, "DtCad_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte columns hold 0 to 255 through GetByte/SetByte. Anexos_pfhr below uses the same
    ''' accessors.
    ''' </summary>
    Public Overridable Property Status_pfhr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_pfhr, "Status_pfhr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_pfhr, "Status_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A String column, so its length and content are passed to SetString unchanged by this class.
    ''' </summary>
    Public Overridable Property LogErros_pfhr As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.LogErros_pfhr, "LogErros_pfhr"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.LogErros_pfhr, "LogErros_pfhr"), Value)
        End Set
    End Property

    Public Overridable Property Anexos_pfhr As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_pfhr, "Anexos_pfhr"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_pfhr, "Anexos_pfhr"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Gives a text view of the key. A null column reads as an empty string, and an empty string
    ''' written back becomes a null column, so reading and then writing a null value keeps it null.
    ''' </summary>
    Public Overridable Property s_Num_pfhr As String
        Get
            ' The null test comes before GetIntegerAsString, so a null key never reaches the
            ' Integer conversion.
            If MyBase.IsColumnNull("Num_pfhr") Then
                Return String.Empty
            Else
                ' When the column holds a value, for example 42, the text produced by
                ' GetIntegerAsString is returned, such as "42".
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_pfhr, "Num_pfhr"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column to null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_pfhr")
            Else
                ' Any other text is converted by SetIntegerAsString and stored through the
                ' Num_pfhr property, so it takes the same GetField/SetInteger path as a direct
                ' assignment. For example, "17" stores 17.
                Me.Num_pfhr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
  
End Class	
