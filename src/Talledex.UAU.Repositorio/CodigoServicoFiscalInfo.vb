' Models one record as Protected fields behind Overridable properties. Each getter and setter only
' reads or writes its matching field. An object is filled in one of two ways: property by property
' after the empty constructor, or all at once through the long positional constructor, which sends
' every argument through those same setters. The Integer? and Byte? fields need the most care.
' They begin without a value, the setters are the public way to give them one, and their getters
' throw until then. ColumnNames creates one object per instance on its first call and returns that
' same reference on later calls.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Holds one fiscal service code's withholding settings. For each tax it keeps a base
''' percentage, a rate, a deduct-from-invoice flag, a NumCimp number and a Cap string. It also
''' holds the CBS/IBS fields and the registration user, date and status. Nothing here validates
''' or computes a value: whatever is assigned is stored as given.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoServicoFiscalInfo
    Inherits DAL.Info

#Region " Declarações "
    ''' <summary>
    ''' These fields are Protected, so a subclass can write them directly without going through
    ''' the Overridable setters. That is also the only way to set a nullable field below back to
    ''' Nothing.
    ''' </summary>
    Protected _Num_csf As Int32
    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string. Code that reads Descr_csf, or any
    ''' other String property, on an object from the empty constructor must therefore handle
    ''' Nothing.
    ''' </summary>
    Protected _Descr_csf As String
    ''' <summary>
    ''' Each tax keeps its base percentage and its rate in two independent Doubles, and nothing ties
    ''' them together. A rate set alongside a base of 0 is stored just as readily as any other pair.
    ''' </summary>
    Protected _PorcBaseCalculoIRRF_csf As Double
    Protected _PorcIRRF_csf As Double
    ''' <summary>
    ''' A deduct flag reads False both when it was never set and when it was set to False. False
    ''' therefore cannot signal that the setting is missing.
    ''' </summary>
    Protected _DeduzirNfIRRF_csf As Boolean
    ''' <summary>
    ''' This INSS flag is declared between the IRRF group and the INSS group. The constructor takes
    ''' it in the same place, as its sixth argument.
    ''' </summary>
    Protected _ReterINSSMenorQueMinimo_csf As Boolean
    Protected _PorcBaseCalculoINSS_csf As Double
    Protected _PorcINSS_csf As Double
    Protected _DeduzirNfINSS_csf As Boolean
    Protected _PorcBaseCalculoPIS_csf As Double
    Protected _PorcPIS_csf As Double
    Protected _DeduzirNfPIS_csf As Boolean
    Protected _PorcBaseCalculoCOFINS_csf As Double
    Protected _PorcCOFINS_csf As Double
    Protected _DeduzirNfCOFINS_csf As Boolean
    Protected _PorcBaseCalculoCSLL_csf As Double
    Protected _PorcCSLL_csf As Double
    Protected _DeduzirNfCSLL_csf As Boolean
    Protected _UsrCad_csf As String
    ''' <summary>
    ''' Unlike the nullable fields further down, this Date is a value type, so reading its property
    ''' can never throw for lack of a value.
    ''' </summary>
    Protected _DataCad_csf As Date
    ''' <summary>
    ''' AtInat_csf holds a Byte from 0 to 255. This class gives no meaning to any particular value
    ''' and accepts every one of them.
    ''' </summary>
    Protected _AtInat_csf As Byte
    ''' <summary>
    ''' The Integer? and Byte? fields start as Nothing. Their properties return .Value, so
    ''' reading one before it is assigned throws InvalidOperationException.
    ''' </summary>
    Protected _NumCimpIRRF_csf As Integer?
    Protected _NumCimpPIS_csf As Integer?
    Protected _NumCimpCOFINS_csf As Integer?
    Protected _NumCimpCSLL_csf As Integer?
    Protected _NumCimpINSS_csf As Integer?
    ''' <summary>
    ''' The ISS group is declared after the five NumCimp fields of the other taxes. Its own nullable
    ''' NumCimp field follows three lines further down.
    ''' </summary>
    Protected _PorcBaseCalculoISS_csf As Double
    Protected _PorcISS_csf As Double
    Protected _DeduzirNfISS_csf As Boolean
    Protected _NumCimpISS_csf As Integer?
    ''' <summary>
    ''' UsoPara_csf is a plain Byte. Unlike TipoOperacao_csf, it reads 0 when never assigned instead
    ''' of throwing.
    ''' </summary>
    Protected _UsoPara_csf As Byte
    ''' <summary>
    ''' This code string is not checked for length or content. The same holds for CodigoCsrf_csf,
    ''' CodigoTnrr_csf, CodigoNbs_csf, CodigoTctn_csf and CodigoTiop_csf.
    ''' </summary>
    Protected _CodigoTtsr_csf As String
    Protected _PorcBaseCalculoINSSAdicional_csf As Double
    Protected _PorcINSSAdicional_csf As Double
    Protected _DeduzirNfINSSAdicional_csf As Boolean
    ''' <summary>
    ''' Of the INSSAdicional fields, only this one is nullable. The two Doubles and the flag
    ''' declared beside it default to 0 and False instead.
    ''' </summary>
    Protected _TipoINSSAdicional_csf As Byte?
    Protected _CodigoCsrf_csf As String
    ''' <summary>
    ''' The Cap strings are declared in the order ISS, IRRF, PIS, COFINS, CSLL, INSS. The rate
    ''' groups above use a different order, with IRRF first and ISS last.
    ''' </summary>
    Protected _CapISS_csf As String
    Protected _CapIRRF_csf As String
    Protected _CapPIS_csf As String
    Protected _CapCOFINS_csf As String
    Protected _CapCSLL_csf As String
    Protected _CapINSS_csf As String
    Protected _CodigoTnrr_csf As String
    Protected _CodigoNbs_csf As String
    ''' <summary>
    ''' NumSTCBSIBS_csf and NumClassTrib_csf have separate Reg counterparts declared further down.
    ''' Setting one field of such a pair leaves the other untouched.
    ''' </summary>
    Protected _NumSTCBSIBS_csf As Integer?
    Protected _NumClassTrib_csf As Integer?
    Protected _NumCimpCBS_csf As Integer?
    Protected _NumCimpIBSUF_csf As Integer?
    Protected _NumCimpIBSMun_csf As Integer?
    ''' <summary>
    ''' These three Cap strings match NumCimpCBS_csf, NumCimpIBSUF_csf and NumCimpIBSMun_csf by name
    ''' only. Nothing in this class keeps a Cap string consistent with its number.
    ''' </summary>
    Protected _CapCBS_csf As String
    Protected _CapIBSUF_csf As String
    Protected _CapIBSMun_csf As String
    ''' <summary>
    ''' There is one reduction percentage for CBS and one for IBS, with no separate UF and Mun
    ''' reductions. Neither value is range checked.
    ''' </summary>
    Protected _PorcentReducaoCBS_csf As Double
    Protected _PorcentReducaoIBS_csf As Double
    Protected _CodigoTctn_csf As String
    ''' <summary>
    ''' This Reg pair is stored apart from NumSTCBSIBS_csf and NumClassTrib_csf. A value written to
    ''' one field is not copied to its counterpart.
    ''' </summary>
    Protected _NumSTCBSIBSReg_csf As Integer?
    Protected _NumClassTribReg_csf As Integer?
    Protected _CodigoTiop_csf As String
    ''' <summary>
    ''' This is the last field, and it matches the constructor's last argument. A field added after
    ''' it would also need a new trailing argument before the full constructor could set it.
    ''' </summary>
    Protected _TipoOperacao_csf As Byte?

#End Region

#Region " Construtores "
    ''' <summary>
    ''' Numbers start at 0, flags at False and strings at Nothing. DataCad_csf starts at the
    ''' default Date, and every nullable field has no value. Until those nullable fields are
    ''' set, these getters throw: NumCimp..., NumSTCBSIBS..., NumClassTrib...,
    ''' TipoINSSAdicional_csf and TipoOperacao_csf.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are positional, and each tax passes a Double, a Double and a Boolean in a row.
    ''' Swapping two neighbours still compiles and silently stores the wrong value in the wrong
    ''' column.
    ''' </summary>
    Public Sub New( _
            ByVal Num_csf As Int32, _
            ByVal Descr_csf As String, _
            ByVal PorcBaseCalculoIRRF_csf As Double, _
            ByVal PorcIRRF_csf As Double, _
            ByVal DeduzirNfIRRF_csf As Boolean, _
            ByVal ReterINSSMenorQueMinimo_csf As Boolean, _
            ByVal PorcBaseCalculoINSS_csf As Double, _
            ByVal PorcINSS_csf As Double, _
            ByVal DeduzirNfINSS_csf As Boolean, _
            ByVal PorcBaseCalculoPIS_csf As Double, _
            ByVal PorcPIS_csf As Double, _
            ByVal DeduzirNfPIS_csf As Boolean, _
            ByVal PorcBaseCalculoCOFINS_csf As Double, _
            ByVal PorcCOFINS_csf As Double, _
            ByVal DeduzirNfCOFINS_csf As Boolean, _
            ByVal PorcBaseCalculoCSLL_csf As Double, _
            ByVal PorcCSLL_csf As Double, _
            ByVal DeduzirNfCSLL_csf As Boolean, _
            ByVal UsrCad_csf As String, _
            ByVal DataCad_csf As Date, _
            ByVal AtInat_csf As Byte, _
            ByVal NumCimpIRRF_csf As Int32, _
            ByVal NumCimpPIS_csf As Int32, _
            ByVal NumCimpCOFINS_csf As Int32, _
            ByVal NumCimpCSLL_csf As Int32, _
            ByVal NumCimpINSS_csf As Int32, _
            ByVal PorcBaseCalculoISS_csf As Double, _
            ByVal PorcISS_csf As Double, _
            ByVal DeduzirNfISS_csf As Boolean, _
            ByVal NumCimpISS_csf As Int32, _
            ByVal UsoPara_csf As Byte, _
            ByVal CodigoTtsr_csf As String, _
            ByVal PorcBaseCalculoINSSAdicional_csf As Double, _
            ByVal PorcINSSAdicional_csf As Double, _
            ByVal DeduzirNfINSSAdicional_csf As Boolean, _
            ByVal TipoINSSAdicional_csf As Byte, _
            ByVal CodigoCsrf_csf As String, _
            ByVal CapISS_csf As String, _
            ByVal CapIRRF_csf As String, _
            ByVal CapPIS_csf As String, _
            ByVal CapCOFINS_csf As String, _
            ByVal CapCSLL_csf As String, _
            ByVal CapINSS_csf As String, _
            ByVal CodigoTnrr_csf As String, _
            ByVal CodigoNbs_csf As String, _
            ByVal NumSTCBSIBS_csf As Int32, _
            ByVal NumClassTrib_csf As Int32, _
            ByVal NumCimpCBS_csf As Int32, _
            ByVal NumCimpIBSUF_csf As Int32, _
            ByVal NumCimpIBSMun_csf As Int32, _
            ByVal CapCBS_csf As String, _
            ByVal CapIBSUF_csf As String, _
            ByVal CapIBSMun_csf As String, _
            ByVal PorcentReducaoCBS_csf As Double, _
            ByVal PorcentReducaoIBS_csf As Double, _
            ByVal CodigoTctn_csf As String, _
            ByVal NumSTCBSIBSReg_csf As Int32, _
            ByVal NumClassTribReg_csf As Int32, _
            ByVal CodigoTiop_csf As String, _
            ByVal TipoOperacao_csf As Byte)
        ' Every assignment goes through an Overridable property. An override in a derived
        ' class therefore runs here, before the derived constructor's own body has run.
        Me.Num_csf = Num_csf
        ' The description is stored exactly as passed, with no trimming, and Nothing stays
        ' Nothing.
        Me.Descr_csf = Descr_csf
        ' Each tax's three arguments arrive in the order base percentage, rate, deduct flag. This
        ' is the same order in which the fields are declared.
        Me.PorcBaseCalculoIRRF_csf = PorcBaseCalculoIRRF_csf
        Me.PorcIRRF_csf = PorcIRRF_csf
        Me.DeduzirNfIRRF_csf = DeduzirNfIRRF_csf
        Me.ReterINSSMenorQueMinimo_csf = ReterINSSMenorQueMinimo_csf
        Me.PorcBaseCalculoINSS_csf = PorcBaseCalculoINSS_csf
        Me.PorcINSS_csf = PorcINSS_csf
        Me.DeduzirNfINSS_csf = DeduzirNfINSS_csf
        Me.PorcBaseCalculoPIS_csf = PorcBaseCalculoPIS_csf
        Me.PorcPIS_csf = PorcPIS_csf
        Me.DeduzirNfPIS_csf = DeduzirNfPIS_csf
        Me.PorcBaseCalculoCOFINS_csf = PorcBaseCalculoCOFINS_csf
        Me.PorcCOFINS_csf = PorcCOFINS_csf
        Me.DeduzirNfCOFINS_csf = DeduzirNfCOFINS_csf
        Me.PorcBaseCalculoCSLL_csf = PorcBaseCalculoCSLL_csf
        Me.PorcCSLL_csf = PorcCSLL_csf
        Me.DeduzirNfCSLL_csf = DeduzirNfCSLL_csf
        ' The user string is kept as given, including Nothing or an empty string.
        Me.UsrCad_csf = UsrCad_csf
        ' The Date is stored with no change to its Kind and no time-zone conversion.
        Me.DataCad_csf = DataCad_csf
        Me.AtInat_csf = AtInat_csf
        ' Each Int32 argument widens to Integer?, so after this constructor every NumCimp
        ' field has a value, and their getters no longer throw.
        Me.NumCimpIRRF_csf = NumCimpIRRF_csf
        Me.NumCimpPIS_csf = NumCimpPIS_csf
        Me.NumCimpCOFINS_csf = NumCimpCOFINS_csf
        Me.NumCimpCSLL_csf = NumCimpCSLL_csf
        Me.NumCimpINSS_csf = NumCimpINSS_csf
        ' The ISS triple comes after the five NumCimp arguments rather than beside the other
        ' taxes. Its base percentage is therefore the twenty-seventh argument.
        Me.PorcBaseCalculoISS_csf = PorcBaseCalculoISS_csf
        Me.PorcISS_csf = PorcISS_csf
        Me.DeduzirNfISS_csf = DeduzirNfISS_csf
        Me.NumCimpISS_csf = NumCimpISS_csf
        ' UsoPara_csf and CodigoTtsr_csf come between the ISS arguments and the INSSAdicional
        ' triple.
        Me.UsoPara_csf = UsoPara_csf
        Me.CodigoTtsr_csf = CodigoTtsr_csf
        Me.PorcBaseCalculoINSSAdicional_csf = PorcBaseCalculoINSSAdicional_csf
        Me.PorcINSSAdicional_csf = PorcINSSAdicional_csf
        Me.DeduzirNfINSSAdicional_csf = DeduzirNfINSSAdicional_csf
        ' The Byte argument widens to Byte?, so TipoINSSAdicional_csf and TipoOperacao_csf
        ' always hold a value after this constructor, even when the argument is 0.
        Me.TipoINSSAdicional_csf = TipoINSSAdicional_csf
        Me.CodigoCsrf_csf = CodigoCsrf_csf
        ' The Cap arguments follow the field order, with ISS first. They cannot be filled by
        ' reusing the argument order of the rate groups, where IRRF leads.
        Me.CapISS_csf = CapISS_csf
        Me.CapIRRF_csf = CapIRRF_csf
        Me.CapPIS_csf = CapPIS_csf
        Me.CapCOFINS_csf = CapCOFINS_csf
        Me.CapCSLL_csf = CapCSLL_csf
        Me.CapINSS_csf = CapINSS_csf
        Me.CodigoTnrr_csf = CodigoTnrr_csf
        Me.CodigoNbs_csf = CodigoNbs_csf
        ' NumSTCBSIBS_csf, NumClassTrib_csf, their Reg counterparts and the three CBS/IBS NumCimp
        ' fields also receive widened Int32 values. Once this constructor finishes, every nullable
        ' field holds a value, unless a derived setter override skips storing it.
        Me.NumSTCBSIBS_csf = NumSTCBSIBS_csf
        Me.NumClassTrib_csf = NumClassTrib_csf
        Me.NumCimpCBS_csf = NumCimpCBS_csf
        Me.NumCimpIBSUF_csf = NumCimpIBSUF_csf
        Me.NumCimpIBSMun_csf = NumCimpIBSMun_csf
        Me.CapCBS_csf = CapCBS_csf
        Me.CapIBSUF_csf = CapIBSUF_csf
        Me.CapIBSMun_csf = CapIBSMun_csf
        ' Both reduction percentages are stored as passed. A value such as 40 and a value such as
        ' 0.4 are accepted alike, because no scale is imposed here.
        Me.PorcentReducaoCBS_csf = PorcentReducaoCBS_csf
        Me.PorcentReducaoIBS_csf = PorcentReducaoIBS_csf
        Me.CodigoTctn_csf = CodigoTctn_csf
        Me.NumSTCBSIBSReg_csf = NumSTCBSIBSReg_csf
        Me.NumClassTribReg_csf = NumClassTribReg_csf
        Me.CodigoTiop_csf = CodigoTiop_csf
        ' When this last setter runs, every base field above already holds its argument. Fields
        ' declared in a derived class still hold their defaults at this point.
        Me.TipoOperacao_csf = TipoOperacao_csf
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' Every property in this region is a plain pass-through with no validation, no change
    ''' notification and no dirty flag. Code that needs to know whether a value changed must compare
    ''' the values itself.
    ''' </summary>
    Public Overridable Property Num_csf() As Int32
        Get
            Return _Num_csf
        End Get
        Set(ByVal Value As Int32)
            _Num_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored reference unchanged, so a Nothing assigned here is read back
    ''' as Nothing.
    ''' </summary>
    Public Overridable Property Descr_csf() As String
        Get
            Return _Descr_csf
        End Get
        Set(ByVal Value As String)
            _Descr_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The constructor writes through this setter. An override that does not call MyBase therefore
    ''' leaves _PorcBaseCalculoIRRF_csf at 0, even after a value is passed to the constructor.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoIRRF_csf() As Double
        Get
            Return _PorcBaseCalculoIRRF_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property PorcIRRF_csf() As Double
        Get
            Return _PorcIRRF_csf
        End Get
        Set(ByVal Value As Double)
            _PorcIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfIRRF_csf() As Boolean
        Get
            Return _DeduzirNfIRRF_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfIRRF_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' This flag is stored independently of PorcINSS_csf and PorcBaseCalculoINSS_csf, and nothing
    ''' in this class reads it.
    ''' </summary>
    Public Overridable Property ReterINSSMenorQueMinimo_csf() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csf
        End Get
        Set(ByVal Value As Boolean)
            _ReterINSSMenorQueMinimo_csf = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSS_csf() As Double
        Get
            Return _PorcBaseCalculoINSS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoINSS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcINSS_csf() As Double
        Get
            Return _PorcINSS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcINSS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSS_csf() As Boolean
        Get
            Return _DeduzirNfINSS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoPIS_csf() As Double
        Get
            Return _PorcBaseCalculoPIS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoPIS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcPIS_csf() As Double
        Get
            Return _PorcPIS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcPIS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfPIS_csf() As Boolean
        Get
            Return _DeduzirNfPIS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfPIS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCOFINS_csf() As Double
        Get
            Return _PorcBaseCalculoCOFINS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcCOFINS_csf() As Double
        Get
            Return _PorcCOFINS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCOFINS_csf() As Boolean
        Get
            Return _DeduzirNfCOFINS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCSLL_csf() As Double
        Get
            Return _PorcBaseCalculoCSLL_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property PorcCSLL_csf() As Double
        Get
            Return _PorcCSLL_csf
        End Get
        Set(ByVal Value As Double)
            _PorcCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCSLL_csf() As Boolean
        Get
            Return _DeduzirNfCSLL_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCSLL_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' There is no check that the user string is present when DataCad_csf is set, or the other way
    ''' round; the two are independent.
    ''' </summary>
    Public Overridable Property UsrCad_csf() As String
        Get
            Return _UsrCad_csf
        End Get
        Set(ByVal Value As String)
            _UsrCad_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so an unassigned registration date reads as the default Date,
    ''' never as Nothing.
    ''' </summary>
    Public Overridable Property DataCad_csf() As Date
        Get
            Return _DataCad_csf
        End Get
        Set(ByVal Value As Date)
            _DataCad_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits this value to 0 through 255. Converting a larger number such as 300 to
    ''' Byte, for example with CByte, raises OverflowException before this setter is reached.
    ''' </summary>
    Public Overridable Property AtInat_csf() As Byte
        Get
            Return _AtInat_csf
        End Get
        Set(ByVal Value As Byte)
            _AtInat_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws InvalidOperationException while _NumCimpIRRF_csf has no value, for example after
    ''' the parameterless constructor. The same holds for every getter below that returns
    ''' .Value.
    ''' </summary>
    Public Overridable Property NumCimpIRRF_csf() As Int32
        Get
            ' For example, after New CodigoServicoFiscalInfo() followed by NumCimpIRRF_csf = 12,
            ' this getter returns 12. Without that assignment, the same read throws.
            Return _NumCimpIRRF_csf.Value
        End Get
        Set(ByVal Value As Int32)
            ' The Int32 argument widens to Integer? and gives the field a value. No public setter
            ' here accepts Nothing.
            _NumCimpIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpPIS_csf() As Int32
        Get
            Return _NumCimpPIS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpPIS_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpCOFINS_csf() As Int32
        Get
            Return _NumCimpCOFINS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpCSLL_csf() As Int32
        Get
            Return _NumCimpCSLL_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpINSS_csf() As Int32
        Get
            Return _NumCimpINSS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpINSS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other tax bases, the ISS base defaults to 0 and accepts any Double, including
    ''' negative values.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoISS_csf() As Double
        Get
            Return _PorcBaseCalculoISS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoISS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcISS_csf() As Double
        Get
            Return _PorcISS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcISS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfISS_csf() As Boolean
        Get
            Return _DeduzirNfISS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfISS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' This NumCimp property is declared away from the other five, but it follows the same rule:
    ''' its getter returns .Value.
    ''' </summary>
    Public Overridable Property NumCimpISS_csf() As Int32
        Get
            Return _NumCimpISS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpISS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Byte is accepted. Code elsewhere that branches on UsoPara_csf sees 0 for an object that
    ''' was never filled.
    ''' </summary>
    Public Overridable Property UsoPara_csf() As Byte
        Get
            Return _UsoPara_csf
        End Get
        Set(ByVal Value As Byte)
            _UsoPara_csf = Value
        End Set
    End Property

    Public Overridable Property CodigoTtsr_csf() As String
        Get
            Return _CodigoTtsr_csf
        End Get
        Set(ByVal Value As String)
            _CodigoTtsr_csf = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSSAdicional_csf() As Double
        Get
            Return _PorcBaseCalculoINSSAdicional_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property PorcINSSAdicional_csf() As Double
        Get
            Return _PorcINSSAdicional_csf
        End Get
        Set(ByVal Value As Double)
            _PorcINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSSAdicional_csf() As Boolean
        Get
            Return _DeduzirNfINSSAdicional_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSSAdicional_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Byte? read through .Value: throws while unset, like the NumCimp properties.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_csf() As Byte
        Get
            Return _TipoINSSAdicional_csf.Value
        End Get
        Set(ByVal Value As Byte)
            ' The setter wraps any Byte, including 0. After one assignment, the getter returns
            ' that value instead of throwing.
            _TipoINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property CodigoCsrf_csf() As String
        Get
            Return _CodigoCsrf_csf
        End Get
        Set(ByVal Value As String)
            _CodigoCsrf_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The Cap string for ISS is stored independently of NumCimpISS_csf, and either can be set
    ''' without the other.
    ''' </summary>
    Public Overridable Property CapISS_csf() As String
        Get
            Return _CapISS_csf
        End Get
        Set(ByVal Value As String)
            _CapISS_csf = Value
        End Set
    End Property

    Public Overridable Property CapIRRF_csf() As String
        Get
            Return _CapIRRF_csf
        End Get
        Set(ByVal Value As String)
            _CapIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property CapPIS_csf() As String
        Get
            Return _CapPIS_csf
        End Get
        Set(ByVal Value As String)
            _CapPIS_csf = Value
        End Set
    End Property

    Public Overridable Property CapCOFINS_csf() As String
        Get
            Return _CapCOFINS_csf
        End Get
        Set(ByVal Value As String)
            _CapCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property CapCSLL_csf() As String
        Get
            Return _CapCSLL_csf
        End Get
        Set(ByVal Value As String)
            _CapCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property CapINSS_csf() As String
        Get
            Return _CapINSS_csf
        End Get
        Set(ByVal Value As String)
            _CapINSS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Like the other code strings, this value is stored without being looked up or validated.
    ''' </summary>
    Public Overridable Property CodigoTnrr_csf() As String
        Get
            Return _CodigoTnrr_csf
        End Get
        Set(ByVal Value As String)
            _CodigoTnrr_csf = Value
        End Set
    End Property

    Public Overridable Property CodigoNbs_csf() As String
        Get
            Return _CodigoNbs_csf
        End Get
        Set(ByVal Value As String)
            _CodigoNbs_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as Integer? but exposed as Int32, so a caller cannot tell an unset value apart.
    ''' Reading it throws instead of returning 0.
    ''' </summary>
    Public Overridable Property NumSTCBSIBS_csf() As Int32
        Get
            Return _NumSTCBSIBS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumSTCBSIBS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' NumClassTrib_csf follows the same nullable rule as NumSTCBSIBS_csf: reading it before any
    ''' assignment throws.
    ''' </summary>
    Public Overridable Property NumClassTrib_csf() As Int32
        Get
            Return _NumClassTrib_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumClassTrib_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The three CBS/IBS NumCimp getters (CBS, IBSUF, IBSMun) each return .Value, so each must be
    ''' assigned separately before it is read.
    ''' </summary>
    Public Overridable Property NumCimpCBS_csf() As Int32
        Get
            Return _NumCimpCBS_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpCBS_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpIBSUF_csf() As Int32
        Get
            Return _NumCimpIBSUF_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpIBSUF_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpIBSMun_csf() As Int32
        Get
            Return _NumCimpIBSMun_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumCimpIBSMun_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The CBS/IBS Cap strings default to Nothing, so they can be read at any time without
    ''' throwing, unlike the matching NumCimp properties.
    ''' </summary>
    Public Overridable Property CapCBS_csf() As String
        Get
            Return _CapCBS_csf
        End Get
        Set(ByVal Value As String)
            _CapCBS_csf = Value
        End Set
    End Property

    Public Overridable Property CapIBSUF_csf() As String
        Get
            Return _CapIBSUF_csf
        End Get
        Set(ByVal Value As String)
            _CapIBSUF_csf = Value
        End Set
    End Property

    Public Overridable Property CapIBSMun_csf() As String
        Get
            Return _CapIBSMun_csf
        End Get
        Set(ByVal Value As String)
            _CapIBSMun_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The reduction percentage defaults to 0. A stored 0 cannot be told apart from a value that
    ''' was never set.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_csf() As Double
        Get
            Return _PorcentReducaoCBS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoCBS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_csf() As Double
        Get
            Return _PorcentReducaoIBS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoIBS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' This code string sits between the reduction percentages and the Reg numbers, both in the
    ''' field list and in the constructor arguments.
    ''' </summary>
    Public Overridable Property CodigoTctn_csf() As String
        Get
            Return _CodigoTctn_csf
        End Get
        Set(ByVal Value As String)
            _CodigoTctn_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Same nullable rule as NumSTCBSIBS_csf: reading this getter before any assignment throws.
    ''' </summary>
    Public Overridable Property NumSTCBSIBSReg_csf() As Int32
        Get
            Return _NumSTCBSIBSReg_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumSTCBSIBSReg_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' This is independent of NumClassTrib_csf. Reading it throws until this Reg property itself
    ''' has been assigned.
    ''' </summary>
    Public Overridable Property NumClassTribReg_csf() As Int32
        Get
            Return _NumClassTribReg_csf.Value
        End Get
        Set(ByVal Value As Int32)
            _NumClassTribReg_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' CodigoTiop_csf defaults to Nothing and is not tied to TipoOperacao_csf by any code here.
    ''' </summary>
    Public Overridable Property CodigoTiop_csf() As String
        Get
            Return _CodigoTiop_csf
        End Get
        Set(ByVal Value As String)
            _CodigoTiop_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws while _TipoOperacao_csf has no value. A value of 0 and an unset field are
    ''' different states here: the first reads as 0, the second throws.
    ''' </summary>
    Public Overridable Property TipoOperacao_csf() As Byte
        Get
            Return _TipoOperacao_csf.Value
        End Get
        Set(ByVal Value As Byte)
            ' Once this assignment runs, only a subclass writing _TipoOperacao_csf directly can
            ' bring back the empty state.
            _TipoOperacao_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the column-name object for this record's table. The method is not Shared, so the
    ''' Static local is kept per instance. The first call on an object creates the object and
    ''' later calls on that same object return it again. Another record instance builds its own.
    ''' </summary>
    Public Function ColumnNames() As _CodigoServicoFiscal.CodigoServicoFiscalColumnNames
        ' A Static local keeps its value between calls on the same instance. Declared with no
        ' initializer, it starts as Nothing.
        Static col_names As _CodigoServicoFiscal.CodigoServicoFiscalColumnNames
        ' Nothing else assigns col_names, so after the first call it is never Nothing for this
        ' instance.
        If col_names Is Nothing Then
            ' The object is created with its type's parameterless constructor and only on demand.
            ' An instance that never calls ColumnNames never builds one.
            col_names = New _CodigoServicoFiscal.CodigoServicoFiscalColumnNames
        End If
        ' Callers receive this shared reference, not a copy, so every caller on the same instance
        ' holds the same object.
        Return col_names
    End Function

#End Region

End Class
