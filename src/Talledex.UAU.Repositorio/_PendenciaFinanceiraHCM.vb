' Maps rows of the "PendenciaFinanceiraHCM" source onto typed properties of a SqlClientEntity. The
' constructor sets QuerySource, and both load methods build their SQL text from it: LoadAll reads
' every row, and LoadByPrimaryKey adds a parameter for Num_pfh and a primary-key condition. Every
' property reads and writes its column through the base GetField call. It passes a member of the
' shared `fields` instance together with the column name, then uses the base getter or setter that
' matches the property's type. The class is Partial and MustInherit, so callers use a derived
' class, and its nested types come from the other partial parts.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _PendenciaFinanceiraHCM
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Where Clause"
#End Region


#Region "Constructors"

    ''' <summary>
    ''' Field initializers run before the body of this constructor, so `fields` already exists once
    ''' QuerySource is set.
    ''' </summary>
    Public Sub New() 

        ' Both load methods build their query text from QuerySource. If this name changes, both
        ' statements change with it.
        Me.QuerySource = "PendenciaFinanceiraHCM"

    End Sub

#End Region

    ''' <summary>
    ''' Only calls the base implementation. Derived classes can override it again to add defaults
    ''' after the base has made the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub


    ''' <summary>
    ''' The boolean from LoadFromSql is returned unchanged, so the caller learns the outcome from
    ''' the base class.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' With the value set in the constructor, the text sent is "SELECT * FROM
        ' PendenciaFinanceiraHCM", with no brackets around the name and no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

    End Function


    ''' <summary>
    ''' Overridable, so a derived class can change how a single row is looked up by its key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pfh As Integer) As Boolean

        ' This dictionary holds the parameter values. It is used twice: to make the declaration
        ' text and to run the query.
        Dim parameters As ListDictionary = New ListDictionary()
        ' Starts empty, so the query text built just below ends right after the WHERE keyword.
        Dim where As String = ""
        ' The key is the nested Parameters member for Num_pfh, and the value is the method
        ' argument.
        parameters.Add(_PendenciaFinanceiraHCM.Parameters.Num_pfh, Num_pfh)

        ' Whatever text is returned here is placed ahead of the SELECT. It runs in the same batch
        ' before the query, using the entries added above.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' With the constructor's value, the query at this point is the declaration text followed
        ' by "SELECT * FROM [PendenciaFinanceiraHCM] WHERE ", because `where` is still empty.
        query += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where

        where = MyBase.GetWherePrimaryKey()

        ' The primary-key condition is attached only here, so the full statement is the
        ' declaration text, the SELECT, and then the condition. The dictionary goes along with it
        ' for the values.
        Return MyBase.LoadFromSql(query + where, parameters)

    End Function



#Region "Parameters"
#End Region


#Region "ColumnNames"    
#End Region

#Region "ColumnNames Ibrido"   

    ''' <summary>
    ''' Stays Nothing until the first call to ColumnNamesCOM.
    ''' </summary>
    Private columNamesCOMField As PendenciaFinanceiraHCMColumnNames
    ''' <summary>
    ''' Created on the first call and kept in the field, so later calls on the same entity get the
    ''' same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As PendenciaFinanceiraHCMColumnNames
        If columNamesCOMField Is Nothing Then columNamesCOMField = New PendenciaFinanceiraHCMColumnNames
        Return columNamesCOMField
    End Function

#End Region

#Region "Properties"
    ''' <summary>
    ''' The Integer passed to LoadByPrimaryKey goes into the parameter of this same column name.
    ''' Setting this property changes only the loaded value; it does not reload the row.
    ''' </summary>
    Public Overridable Property Num_pfh() As Integer
        Get
            ' GetField gets the handle from `fields` and the text "Num_pfh". GetInteger then turns
            ' the stored value into an Integer.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_pfh, "Num_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_pfh, "Num_pfh"), Value)
        End Set
    End Property

    Public Overridable Property NumIefh_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIefh_pfh, "NumIefh_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumIefh_pfh, "NumIefh_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short columns use GetShort and SetShort, so the value assigned must fit the Short range of
    ''' -32768 to 32767.
    ''' </summary>
    Public Overridable Property EmpresaHCM_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaHCM_pfh, "EmpresaHCM_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaHCM_pfh, "EmpresaHCM_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double columns go through GetDouble and SetDouble, and ValTit_pfh uses the same pair.
    ''' </summary>
    Public Overridable Property DhiPen_pfh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.DhiPen_pfh, "DhiPen_pfh"))

        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.DhiPen_pfh, "DhiPen_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString and SetString, so what they return for a missing value depends
    ''' on the base class.
    ''' </summary>
    Public Overridable Property TipTit_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipTit_pfh, "TipTit_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipTit_pfh, "TipTit_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodFor_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodFor_pfh, "CodFor_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodFor_pfh, "CodFor_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TipTis_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipTis_pfh, "TipTis_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipTis_pfh, "TipTis_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodCif_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodCif_pfh, "CodCif_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodCif_pfh, "CodCif_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodTrs_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodTrs_pfh, "CodTrs_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodTrs_pfh, "CodTrs_pfh"), Value)
        End Set
    End Property

    Public Overridable Property SerNfi_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.SerNfi_pfh, "SerNfi_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.SerNfi_pfh, "SerNfi_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime columns use GetDateTime and SetDateTime. IniPer_pfh, IniFer_pfh, DatDem_pfh,
    ''' DatEnt_pfh and DatEmi_pfh share this pattern.
    ''' </summary>
    Public Overridable Property VncTit_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.VncTit_pfh, "VncTit_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.VncTit_pfh, "VncTit_pfh"), Value)
        End Set
    End Property

    Public Overridable Property ValTit_pfh() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValTit_pfh, "ValTit_pfh"))

        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValTit_pfh, "ValTit_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TipCol_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipCol_pfh, "TipCol_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipCol_pfh, "TipCol_pfh"), Value)
        End Set
    End Property

    Public Overridable Property NumCad_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCad_pfh, "NumCad_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCad_pfh, "NumCad_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodCal_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodCal_pfh, "CodCal_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodCal_pfh, "CodCal_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TipCal_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipCal_pfh, "TipCal_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipCal_pfh, "TipCal_pfh"), Value)
        End Set
    End Property

    Public Overridable Property IniPer_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.IniPer_pfh, "IniPer_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.IniPer_pfh, "IniPer_pfh"), Value)
        End Set
    End Property

    Public Overridable Property IniFer_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.IniFer_pfh, "IniFer_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.IniFer_pfh, "IniFer_pfh"), Value)
        End Set
    End Property

    Public Overridable Property DatDem_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatDem_pfh, "DatDem_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatDem_pfh, "DatDem_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodDep_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodDep_pfh, "CodDep_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodDep_pfh, "CodDep_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodSin_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodSin_pfh, "CodSin_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodSin_pfh, "CodSin_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same Integer pattern as Num_pfh, with its own handle from `fields` and its own column name.
    ''' </summary>
    Public Overridable Property RatGps_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.RatGps_pfh, "RatGps_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.RatGps_pfh, "RatGps_pfh"), Value)
        End Set
    End Property

    Public Overridable Property ObsTit_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObsTit_pfh, "ObsTit_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObsTit_pfh, "ObsTit_pfh"), Value)
        End Set
    End Property

    Public Overridable Property StsOpr_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.StsOpr_pfh, "StsOpr_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.StsOpr_pfh, "StsOpr_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TipAgr_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipAgr_pfh, "TipAgr_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipAgr_pfh, "TipAgr_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodRed_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRed_pfh, "CodRed_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRed_pfh, "CodRed_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CtaFin_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CtaFin_pfh, "CtaFin_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CtaFin_pfh, "CtaFin_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodNtg_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodNtg_pfh, "CodNtg_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodNtg_pfh, "CodNtg_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodCcu_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodCcu_pfh, "CodCcu_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodCcu_pfh, "CodCcu_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodRat_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRat_pfh, "CodRat_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRat_pfh, "CodRat_pfh"), Value)
        End Set
    End Property

    Public Overridable Property OriGps_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.OriGps_pfh, "OriGps_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.OriGps_pfh, "OriGps_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodOem_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodOem_pfh, "CodOem_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodOem_pfh, "CodOem_pfh"), Value)
        End Set
    End Property

    Public Overridable Property DatEnt_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatEnt_pfh, "DatEnt_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatEnt_pfh, "DatEnt_pfh"), Value)
        End Set
    End Property

    Public Overridable Property DatEmi_pfh() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DatEmi_pfh, "DatEmi_pfh"))

        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DatEmi_pfh, "DatEmi_pfh"), Value)
        End Set
    End Property

    Public Overridable Property ModPag_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ModPag_pfh, "ModPag_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ModPag_pfh, "ModPag_pfh"), Value)
        End Set
    End Property

    Public Overridable Property FilSap_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.FilSap_pfh, "FilSap_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.FilSap_pfh, "FilSap_pfh"), Value)
        End Set
    End Property

    Public Overridable Property GruCon_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.GruCon_pfh, "GruCon_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.GruCon_pfh, "GruCon_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodRec_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodRec_pfh, "CodRec_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodRec_pfh, "CodRec_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TitTer_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.TitTer_pfh, "TitTer_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.TitTer_pfh, "TitTer_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Long column here, so it uses GetLong and SetLong instead of the Integer pair.
    ''' </summary>
    Public Overridable Property CodUsu_pfh() As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.CodUsu_pfh, "CodUsu_pfh"))

        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.CodUsu_pfh, "CodUsu_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodBan_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodBan_pfh, "CodBan_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodBan_pfh, "CodBan_pfh"), Value)
        End Set
    End Property

    Public Overridable Property CodAge_pfh() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodAge_pfh, "CodAge_pfh"))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodAge_pfh, "CodAge_pfh"), Value)
        End Set
    End Property

    Public Overridable Property NumTit_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumTit_pfh, "NumTit_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumTit_pfh, "NumTit_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A string column like the others. Its value is passed to SetString without any check on
    ''' length or format.
    ''' </summary>
    Public Overridable Property IdProc_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.IdProc_pfh, "IdProc_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.IdProc_pfh, "IdProc_pfh"), Value)
        End Set
    End Property

    Public Overridable Property TipOpe_pfh() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipOpe_pfh, "TipOpe_pfh"))

        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipOpe_pfh, "TipOpe_pfh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same String pattern as the other text columns.
    ''' </summary>
    Public Overridable Property UsrCad_pfh() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_pfh, "UsrCad_pfh"))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_pfh, "UsrCad_pfh"), Value)
        End Set
    End Property


#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Starts as Nothing; the class shown here never gives it a value.
    ''' </summary>
    Private _whereClause As _PendenciaFinanceiraHCM.WhereClause = Nothing

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Starts as Nothing in the same way as the where clause field.
    ''' </summary>
    Private _aggregateClause As _PendenciaFinanceiraHCM.AggregateClause = Nothing

#End Region

#Region "Joins"

    ''' <summary>
    ''' Starts as Nothing, like the two fields above.
    ''' </summary>
    Private _joins As _PendenciaFinanceiraHCM.JoinsProxy = Nothing

#End Region

#Region "Fields"

    ''' <summary>
    ''' Created with the entity, because every property getter and setter reads a member of this
    ''' instance when it calls GetField.
    ''' </summary>
    Private fields As _PendenciaFinanceiraHCM.MyFields = New _PendenciaFinanceiraHCM.MyFields()

#End Region

End Class
