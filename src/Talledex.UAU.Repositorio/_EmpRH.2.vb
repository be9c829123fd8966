' Maps the columns of one _EmpRH record onto properties of the SqlClientEntity base. Each property
' finds its field with GetField, passing a member of fields and the column name, then reads or
' writes it with the base's typed getter or setter. The s_ properties show other columns as
' strings: a null column reads as String.Empty, and assigning String.Empty clears the column to
' null. Any other string goes through a Set…AsString helper and is then assigned to the typed
' member of the same name. The class is MustInherit and every property Overridable, so a derived
' class supplies instances and may replace any accessor.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data

Partial Public MustInherit Class _EmpRH
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Declaraçoes privadas"

#End Region

#Region "Propriedades de acesso a dados"

    '# NumEndFGTS_erh => NumEndFGTS_erh
    Public Overridable Property NumEndFGTS_erh() As String
        Get
            ' The getter passes both the fields member and the literal column name to GetField, so
            ' the two must name the same column or the read lands on the wrong field.
            Return MyBase.GetString(MyBase.GetField(fields.NumEndFGTS_erh, "NumEndFGTS_erh"))
        End Get
        Set(ByVal Value As String)
            ' The setter repeats the getter's GetField arguments, so renaming the column means
            ' changing the literal in both accessors.
            MyBase.SetString(MyBase.GetField(fields.NumEndFGTS_erh, "NumEndFGTS_erh"), Value)
        End Set
    End Property

    '# NumBrrFGTS_erh => NumBrrFGTS_erh
    Public Overridable Property NumBrrFGTS_erh() As Integer
        Get
            ' No null check is made here, unlike the s_ properties below, so how a null
            ' NumBrrFGTS_erh column reads is decided entirely by the base GetInteger.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBrrFGTS_erh, "NumBrrFGTS_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' The Integer is handed to SetInteger as given; this class applies no range or
            ' validity rule.
            MyBase.SetInteger(MyBase.GetField(fields.NumBrrFGTS_erh, "NumBrrFGTS_erh"), Value)
        End Set
    End Property

    '# NumLogrFGTS_erh => NumLogrFGTS_erh
    Public Overridable Property NumLogrFGTS_erh() As Integer
        Get
            ' Reads follow the same GetField-then-GetInteger path as NumBrrFGTS_erh.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLogrFGTS_erh, "NumLogrFGTS_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' No check is made that the number is positive or non-zero before it is stored.
            MyBase.SetInteger(MyBase.GetField(fields.NumLogrFGTS_erh, "NumLogrFGTS_erh"), Value)
        End Set
    End Property

    '# NatDeclarante_erh => NatDeclarante_erh
    Public Overridable Property NatDeclarante_erh() As Integer
        Get
            ' An Integer property can't hold Nothing as a distinct value, so a caller can't tell a
            ' null column from a stored value through this getter.
            Return MyBase.GetInteger(MyBase.GetField(fields.NatDeclarante_erh, "NatDeclarante_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' Stored through SetInteger unchanged; any limit on allowed values would have to be
            ' enforced by a derived class overriding this property.
            MyBase.SetInteger(MyBase.GetField(fields.NatDeclarante_erh, "NatDeclarante_erh"), Value)
        End Set
    End Property

    '# CodPesRespFolha_erh => CodPesRespFolha_erh
    Public Overridable Property CodPesRespFolha_erh() As Integer
        Get
            ' Returns an Integer field by the usual GetField lookup; nothing here links it to
            ' another record.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesRespFolha_erh, "CodPesRespFolha_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' The value is written without any check that it refers to an existing record.
            MyBase.SetInteger(MyBase.GetField(fields.CodPesRespFolha_erh, "CodPesRespFolha_erh"), Value)
        End Set
    End Property

    '# CentralizarFGTS_erh => CentralizarFGTS_erh
    Public Overridable Property CentralizarFGTS_erh() As Boolean
        Get
            ' Boolean is a value type, so this getter always yields True or False, whatever the
            ' column holds.
            Return MyBase.GetBoolean(MyBase.GetField(fields.CentralizarFGTS_erh, "CentralizarFGTS_erh"))
        End Get
        Set(ByVal Value As Boolean)
            ' Writes go through SetBoolean with the same GetField pair as the getter.
            MyBase.SetBoolean(MyBase.GetField(fields.CentralizarFGTS_erh, "CentralizarFGTS_erh"), Value)
        End Set
    End Property

    '# DataMesFolha_erh => DataMesFolha_erh
    Public Overridable Property DataMesFolha_erh() As Date
        Get
            ' Date is a value type, so this getter can't report a missing value; the string-typed
            ' pattern used for s_DtEncAtv_erh below is how this class exposes a nullable date.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataMesFolha_erh, "DataMesFolha_erh"))
        End Get
        Set(ByVal Value As Date)
            ' The full Date, time part included, is passed to SetDateTime; nothing here truncates
            ' it to the first of the month.
            MyBase.SetDateTime(MyBase.GetField(fields.DataMesFolha_erh, "DataMesFolha_erh"), Value)
        End Set
    End Property

    '# DataUltMes_erh => DataUltMes_erh
    Public Overridable Property DataUltMes_erh() As Date
        Get
            ' Read through GetDateTime with no null check, the same as DataMesFolha_erh.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataUltMes_erh, "DataUltMes_erh"))
        End Get
        Set(ByVal Value As Date)
            ' Nothing here orders this date against DataMesFolha_erh; the two are written
            ' independently.
            MyBase.SetDateTime(MyBase.GetField(fields.DataUltMes_erh, "DataUltMes_erh"), Value)
        End Set
    End Property

    '# UsrAprovMesFolha_erh => UsrAprovMesFolha_erh
    Public Overridable Property UsrAprovMesFolha_erh() As String
        Get
            ' String columns are read through GetString; whether a null column comes back as
            ' Nothing or String.Empty depends on the base class, not this getter.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAprovMesFolha_erh, "UsrAprovMesFolha_erh"))
        End Get
        Set(ByVal Value As String)
            ' Any string, including an empty one, reaches SetString; unlike the s_ setters, an
            ' empty value isn't turned into a null column here.
            MyBase.SetString(MyBase.GetField(fields.UsrAprovMesFolha_erh, "UsrAprovMesFolha_erh"), Value)
        End Set
    End Property

    '# DataAprovMesFolha_erh => DataAprovMesFolha_erh
    Public Overridable Property DataAprovMesFolha_erh() As Date
        Get
            ' Read independently of UsrAprovMesFolha_erh; nothing here requires the two to be set
            ' together.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprovMesFolha_erh, "DataAprovMesFolha_erh"))
        End Get
        Set(ByVal Value As Date)
            ' Written through SetDateTime with no check against the other approval fields.
            MyBase.SetDateTime(MyBase.GetField(fields.DataAprovMesFolha_erh, "DataAprovMesFolha_erh"), Value)
        End Set
    End Property

    '# PorcFAP_erh => PorcFAP_erh
    Public Overridable Property PorcFAP_erh() As Double
        Get
            ' Double values come through GetDouble with no rounding applied in this class.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcFAP_erh, "PorcFAP_erh"))
        End Get
        Set(ByVal Value As Double)
            ' The value is stored through SetDouble unchanged; nothing limits it to a range such
            ' as 0 to 100.
            MyBase.SetDouble(MyBase.GetField(fields.PorcFAP_erh, "PorcFAP_erh"), Value)
        End Set
    End Property

    '# CodTercsSusp_erh => CodTercsSusp_erh
    Public Overridable Property CodTercsSusp_erh() As String
        Get
            ' A plain String getter over GetString; empty and null aren't distinguished here.
            Return MyBase.GetString(MyBase.GetField(fields.CodTercsSusp_erh, "CodTercsSusp_erh"))
        End Get
        Set(ByVal Value As String)
            ' Written through SetString with no length or format check.
            MyBase.SetString(MyBase.GetField(fields.CodTercsSusp_erh, "CodTercsSusp_erh"), Value)
        End Set
    End Property

    '# NumProcFAP_erh => NumProcFAP_erh
    Public Overridable Property NumProcFAP_erh() As Integer
        Get
            ' Integer read through the shared GetField and GetInteger path.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcFAP_erh, "NumProcFAP_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' Stored without validation, like the other Integer setters in this region.
            MyBase.SetInteger(MyBase.GetField(fields.NumProcFAP_erh, "NumProcFAP_erh"), Value)
        End Set
    End Property

    '# NumProcRAT_erh => NumProcRAT_erh
    Public Overridable Property NumProcRAT_erh() As Integer
        Get
            ' Read the same way as NumProcFAP_erh, through its own fields member and column name.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProcRAT_erh, "NumProcRAT_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' Written through SetInteger with no check against NumProcFAP_erh.
            MyBase.SetInteger(MyBase.GetField(fields.NumProcRAT_erh, "NumProcRAT_erh"), Value)
        End Set
    End Property

    '# IndContribuicao_erh => IndContribuicao_erh
    Public Overridable Property IndContribuicao_erh() As Integer
        Get
            ' Returned as a raw Integer; this class gives no meaning to particular values.
            Return MyBase.GetInteger(MyBase.GetField(fields.IndContribuicao_erh, "IndContribuicao_erh"))
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted and passed straight to SetInteger.
            MyBase.SetInteger(MyBase.GetField(fields.IndContribuicao_erh, "IndContribuicao_erh"), Value)
        End Set
    End Property

    '# TipoLotacaoTrib_erh => TipoLotacaoTrib_erh
    Public Overridable Property TipoLotacaoTrib_erh() As String
        Get
            ' Exposed as a String even though it is read as a type code; no list of allowed values
            ' is enforced here.
            Return MyBase.GetString(MyBase.GetField(fields.TipoLotacaoTrib_erh, "TipoLotacaoTrib_erh"))
        End Get
        Set(ByVal Value As String)
            ' Stored through SetString as given, so casing and spacing are kept as supplied.
            MyBase.SetString(MyBase.GetField(fields.TipoLotacaoTrib_erh, "TipoLotacaoTrib_erh"), Value)
        End Set
    End Property

    '# DtProducaoeSocial_erh => DtProducaoeSocial_erh
    Public Overridable Property DtProducaoeSocial_erh() As Date
        Get
            ' Read through GetDateTime like the other Date properties; a null column can't be told
            ' apart through this getter.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtProducaoeSocial_erh, "DtProducaoeSocial_erh"))
        End Get
        Set(ByVal Value As Date)
            ' Stored as given; nothing orders this date against DataInicio_erh.
            MyBase.SetDateTime(MyBase.GetField(fields.DtProducaoeSocial_erh, "DtProducaoeSocial_erh"), Value)
        End Set
    End Property

    '# EnviarESocial_erh => EnviarESocial_erh
    Public Overridable Property EnviarESocial_erh() As Boolean
        Get
            ' The Boolean comes from GetBoolean with no null check, so the result is True or False
            ' whatever the column holds.
            Return MyBase.GetBoolean(MyBase.GetField(fields.EnviarESocial_erh, "EnviarESocial_erh"))
        End Get
        Set(ByVal Value As Boolean)
            ' Setting it only writes the column; nothing else is triggered by the change.
            MyBase.SetBoolean(MyBase.GetField(fields.EnviarESocial_erh, "EnviarESocial_erh"), Value)
        End Set
    End Property

    '# TipoAmbienteES_erh => TipoAmbienteES_erh
    Public Overridable Property TipoAmbienteES_erh() As Byte
        Get
            ' Byte limits the value to 0 through 255; the getter returns whatever GetByte yields.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoAmbienteES_erh, "TipoAmbienteES_erh"))
        End Get
        Set(ByVal Value As Byte)
            ' Under VB's default overflow checking, a caller passing an out-of-range Integer such
            ' as 300 gets an OverflowException from the implicit conversion before this setter
            ' runs.
            MyBase.SetByte(MyBase.GetField(fields.TipoAmbienteES_erh, "TipoAmbienteES_erh"), Value)
        End Set
    End Property

    '# DataInicio_erh => DataInicio_erh
    Public Overridable Property DataInicio_erh() As Date
        Get
            ' Read through GetDateTime the same way as the other Date properties.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_erh, "DataInicio_erh"))
        End Get
        Set(ByVal Value As Date)
            ' Written through SetDateTime with no check against the other dates of the record.
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_erh, "DataInicio_erh"), Value)
        End Set
    End Property

    '# PorcContribSocialFGTS_erh => PorcContribSocialFGTS_erh
    Public Overridable Property PorcContribSocialFGTS_erh() As Double
        Get
            ' Double read through GetDouble, like PorcFAP_erh, with no scaling applied.
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcContribSocialFGTS_erh, "PorcContribSocialFGTS_erh"))
        End Get
        Set(ByVal Value As Double)
            ' The value is stored as given; no percentage range is enforced.
            MyBase.SetDouble(MyBase.GetField(fields.PorcContribSocialFGTS_erh, "PorcContribSocialFGTS_erh"), Value)
        End Set
    End Property

#End Region

#Region "Propriedades de acesso a dados (para compatibilidade com Visual Basic 6)"

    '# Empresa_erh => Empresa_erh
    Public Overridable Property s_Empresa_erh() As String
        Get
            ' The null test uses the column name alone, before any conversion, so a null
            ' Empresa_erh reads as String.Empty instead of reaching the converter.
            If (IsColumnNull("Empresa_erh")) Then
                Return String.Empty
            End If
            ' Empresa_erh is the only property here converted with the Short-based helper; the
            ' rest use String, DateTime or Double converters.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_erh, "Empresa_erh"))
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing as equal to String.Empty, so both "" and Nothing
            ' take this branch; a single space does not and goes on to the converter.
            If (String.Empty = Value) Then
                ' Writing null here lets the value round-trip: a column read as String.Empty and
                ' assigned back stays null.
                MyBase.SetColumnNull("Empresa_erh")
                ' Returning early keeps the empty string away from SetShortAsString.
                Return
            End If
            ' The converted value is assigned to the typed Empresa_erh member rather than stored
            ' directly, so an override of that member also governs writes made through this string
            ' property.
            Empresa_erh = SetShortAsString(Value)
        End Set
    End Property

    '# NatEst_erh => NatEst_erh
    Public Overridable Property s_NatEst_erh() As String
        Get
            ' A null NatEst_erh reads as String.Empty, the same mapping the setter reverses.
            If (IsColumnNull("NatEst_erh")) Then
                Return String.Empty
            End If
            ' Non-null values pass through GetStringAsString, even though the column is already
            ' text.
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NatEst_erh, "NatEst_erh"))
        End Get
        Set(ByVal Value As String)
            ' An empty or Nothing value clears the column instead of storing an empty string.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NatEst_erh")
                Return
            End If
            ' The store is made by the typed NatEst_erh member after conversion.
            NatEst_erh = SetStringAsString(Value)
        End Set
    End Property

    '# AtvEco_erh => AtvEco_erh
    Public Overridable Property s_AtvEco_erh() As String
        Get
            ' Null becomes String.Empty here, so callers need no separate null test.
            If (IsColumnNull("AtvEco_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.AtvEco_erh, "AtvEco_erh"))
        End Get
        Set(ByVal Value As String)
            ' Empty input takes the null branch, so "" can never reach the column as a stored
            ' value.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("AtvEco_erh")
                Return
            End If
            ' Assigning through AtvEco_erh keeps any override of that member in the write path.
            AtvEco_erh = SetStringAsString(Value)
        End Set
    End Property

    '# CnaeFisc_erh => CnaeFisc_erh
    Public Overridable Property s_CnaeFisc_erh() As String
        Get
            ' Same null-to-empty mapping as the other s_ getters, keyed by the CnaeFisc_erh column
            ' name.
            If (IsColumnNull("CnaeFisc_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CnaeFisc_erh, "CnaeFisc_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("CnaeFisc_erh")
                Return
            End If
            ' Values are passed through SetStringAsString before assignment, with no format check
            ' in this class.
            CnaeFisc_erh = SetStringAsString(Value)
        End Set
    End Property

    '# CodGPS_erh => CodGPS_erh
    Public Overridable Property s_CodGPS_erh() As String
        Get
            ' The column name literal must match the one passed to GetField on the next read, or
            ' the null test and the read would refer to different fields.
            If (IsColumnNull("CodGPS_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodGPS_erh, "CodGPS_erh"))
        End Get
        Set(ByVal Value As String)
            ' Nothing or "" clears CodGPS_erh; any other text, even whitespace, is converted and
            ' stored.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("CodGPS_erh")
                Return
            End If
            CodGPS_erh = SetStringAsString(Value)
        End Set
    End Property

    '# CodFPAS_erh => CodFPAS_erh
    Public Overridable Property s_CodFPAS_erh() As String
        Get
            ' Returns String.Empty for a null CodFPAS_erh instead of passing a null to the
            ' converter.
            If (IsColumnNull("CodFPAS_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFPAS_erh, "CodFPAS_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("CodFPAS_erh")
                Return
            End If
            ' Written through the typed CodFPAS_erh member after SetStringAsString.
            CodFPAS_erh = SetStringAsString(Value)
        End Set
    End Property

    '# CodTerc_erh => CodTerc_erh
    Public Overridable Property s_CodTerc_erh() As String
        Get
            ' Null is mapped to String.Empty before any conversion of CodTerc_erh.
            If (IsColumnNull("CodTerc_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTerc_erh, "CodTerc_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("CodTerc_erh")
                Return
            End If
            ' Unlike the plain String properties above, an empty value never gets this far, since
            ' the null branch returns first.
            CodTerc_erh = SetStringAsString(Value)
        End Set
    End Property

    '# CodFGTS_erh => CodFGTS_erh
    Public Overridable Property s_CodFGTS_erh() As String
        Get
            ' Same null handling as the other code columns, keyed by the CodFGTS_erh name.
            If (IsColumnNull("CodFGTS_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CodFGTS_erh, "CodFGTS_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("CodFGTS_erh")
                Return
            End If
            ' The converted text is stored by assigning to the typed CodFGTS_erh member.
            CodFGTS_erh = SetStringAsString(Value)
        End Set
    End Property

    '# DtEncAtv_erh => DtEncAtv_erh
    Public Overridable Property s_DtEncAtv_erh() As String
        Get
            ' Worked case: a null DtEncAtv_erh reads as "" rather than as a formatted date, so
            ' callers can tell an unset date from a real one.
            If (IsColumnNull("DtEncAtv_erh")) Then
                Return String.Empty
            End If
            ' Only non-null dates reach GetDateTimeAsString, so the formatting helper never sees a
            ' null.
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtEncAtv_erh, "DtEncAtv_erh"))
        End Get
        Set(ByVal Value As String)
            ' Assigning "" clears the date to null; a date string takes the conversion path below.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("DtEncAtv_erh")
                Return
            End If
            ' SetDateTimeAsString converts the text before it is assigned to the typed
            ' DtEncAtv_erh member.
            DtEncAtv_erh = SetDateTimeAsString(Value)
        End Set
    End Property

    '# PorcFGTS_erh => PorcFGTS_erh
    Public Overridable Property s_PorcFGTS_erh() As String
        Get
            ' Worked case: a null PorcFGTS_erh reads as "", and assigning that "" back leaves the
            ' column null instead of passing it to SetDoubleAsString.
            If (IsColumnNull("PorcFGTS_erh")) Then
                Return String.Empty
            End If
            ' Non-null values are turned into text by GetDoubleAsString.
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcFGTS_erh, "PorcFGTS_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcFGTS_erh")
                Return
            End If
            ' Text such as "8" is converted by SetDoubleAsString and then assigned to the typed
            ' PorcFGTS_erh member.
            PorcFGTS_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcEmp_erh => PorcEmp_erh
    Public Overridable Property s_PorcEmp_erh() As String
        Get
            ' The null test comes first so that GetDoubleAsString only ever formats a stored
            ' number.
            If (IsColumnNull("PorcEmp_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcEmp_erh, "PorcEmp_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcEmp_erh")
                Return
            End If
            ' Any non-empty text goes through SetDoubleAsString; this class does no numeric check
            ' of its own.
            PorcEmp_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSEBRAE_erh => PorcSEBRAE_erh
    Public Overridable Property s_PorcSEBRAE_erh() As String
        Get
            ' Null maps to String.Empty, as for every rate column in this region.
            If (IsColumnNull("PorcSEBRAE_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSEBRAE_erh, "PorcSEBRAE_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSEBRAE_erh")
                Return
            End If
            ' The converted number is written through the typed PorcSEBRAE_erh member.
            PorcSEBRAE_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcFAEREA_erh => PorcFAEREA_erh
    Public Overridable Property s_PorcFAEREA_erh() As String
        Get
            ' Follows the same null-to-empty rule as PorcFGTS_erh.
            If (IsColumnNull("PorcFAEREA_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcFAEREA_erh, "PorcFAEREA_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcFAEREA_erh")
                Return
            End If
            ' Stored through the typed PorcFAEREA_erh member after SetDoubleAsString.
            PorcFAEREA_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcDPC_erh => PorcDPC_erh
    Public Overridable Property s_PorcDPC_erh() As String
        Get
            ' Null reads as String.Empty before any Double conversion.
            If (IsColumnNull("PorcDPC_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDPC_erh, "PorcDPC_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcDPC_erh")
                Return
            End If
            ' Non-empty text is converted with SetDoubleAsString, then assigned to the typed
            ' PorcDPC_erh member.
            PorcDPC_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcINCRA_erh => PorcINCRA_erh
    Public Overridable Property s_PorcINCRA_erh() As String
        Get
            ' Same guarded read as the other rate columns, keyed by the PorcINCRA_erh name.
            If (IsColumnNull("PorcINCRA_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcINCRA_erh, "PorcINCRA_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcINCRA_erh")
                Return
            End If
            ' Conversion and storage go through the typed PorcINCRA_erh member.
            PorcINCRA_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSESI_erh => PorcSESI_erh
    Public Overridable Property s_PorcSESI_erh() As String
        Get
            ' Null reads as String.Empty here too.
            If (IsColumnNull("PorcSESI_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSESI_erh, "PorcSESI_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSESI_erh")
                Return
            End If
            ' The converted rate is assigned to the typed PorcSESI_erh member.
            PorcSESI_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSESC_erh => PorcSESC_erh
    Public Overridable Property s_PorcSESC_erh() As String
        Get
            ' The column name in the null test must match the GetField name on the read path.
            If (IsColumnNull("PorcSESC_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSESC_erh, "PorcSESC_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSESC_erh")
                Return
            End If
            ' Written through the typed PorcSESC_erh member after conversion.
            PorcSESC_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSEST_erh => PorcSEST_erh
    Public Overridable Property s_PorcSEST_erh() As String
        Get
            ' Null maps to String.Empty before conversion.
            If (IsColumnNull("PorcSEST_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSEST_erh, "PorcSEST_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSEST_erh")
                Return
            End If
            ' Non-empty input is converted and then stored through the typed PorcSEST_erh member.
            PorcSEST_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSENAR_erh => PorcSENAR_erh
    Public Overridable Property s_PorcSENAR_erh() As String
        Get
            ' Same null guard as the other rate columns, keyed by the PorcSENAR_erh name.
            If (IsColumnNull("PorcSENAR_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSENAR_erh, "PorcSENAR_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSENAR_erh")
                Return
            End If
            ' The converted value goes to the typed PorcSENAR_erh member.
            PorcSENAR_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSENAI_erh => PorcSENAI_erh
    Public Overridable Property s_PorcSENAI_erh() As String
        Get
            ' Returns String.Empty for a null PorcSENAI_erh instead of formatting a value.
            If (IsColumnNull("PorcSENAI_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSENAI_erh, "PorcSENAI_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSENAI_erh")
                Return
            End If
            ' Stored via SetDoubleAsString and the typed PorcSENAI_erh member.
            PorcSENAI_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSENAC_erh => PorcSENAC_erh
    Public Overridable Property s_PorcSENAC_erh() As String
        Get
            ' A null PorcSENAC_erh column reads as String.Empty.
            If (IsColumnNull("PorcSENAC_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSENAC_erh, "PorcSENAC_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSENAC_erh")
                Return
            End If
            ' Non-empty text is converted with SetDoubleAsString before the typed PorcSENAC_erh
            ' member stores it.
            PorcSENAC_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcSENAT_erh => PorcSENAT_erh
    Public Overridable Property s_PorcSENAT_erh() As String
        Get
            ' Null maps to String.Empty, as in the rest of this region.
            If (IsColumnNull("PorcSENAT_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcSENAT_erh, "PorcSENAT_erh"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcSENAT_erh")
                Return
            End If
            ' The write is made by the typed PorcSENAT_erh member after conversion.
            PorcSENAT_erh = SetDoubleAsString(Value)
        End Set
    End Property

    '# PorcEDUC_erh => PorcEDUC_erh
    Public Overridable Property s_PorcEDUC_erh() As String
        Get
            ' The last rate column follows the same rule: null reads as String.Empty.
            If (IsColumnNull("PorcEDUC_erh")) Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcEDUC_erh, "PorcEDUC_erh"))
        End Get
        Set(ByVal Value As String)
            ' Assigning "" or Nothing clears PorcEDUC_erh instead of converting it.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("PorcEDUC_erh")
                Return
            End If
            ' Any other text is converted with SetDoubleAsString and stored through the typed
            ' PorcEDUC_erh member.
            PorcEDUC_erh = SetDoubleAsString(Value)
        End Set
    End Property

#End Region

End Class
