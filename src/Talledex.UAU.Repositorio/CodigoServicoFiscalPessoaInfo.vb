' Models one record as Private fields behind Overridable pass-through properties. An object is
' filled either one property at a time after the empty constructor, or all at once through the
' positional constructor, which calls the same setters. TipoINSSAdicional_csfp is the only
' nullable field, so it is the only getter that can throw. Every other property reads 0 or False
' until it is set. ColumnNames creates one object per instance on its first call and returns that
' same object afterwards.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' Per-person override of a fiscal service code's withholding settings, identified by NumCsf_csfp
''' and CodPes_csfp. It carries rates, bases, deduction flags and the additional INSS settings. It
''' has no NumCimp numbers, Cap strings, CBS/IBS fields or registration data.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoServicoFiscalPessoaInfo
    Inherits DAL.Info


#Region " Declarações "
    ''' <summary>
    ''' The fields are Private, so subclasses must use the properties. Once _TipoINSSAdicional_csfp
    ''' has a value, nothing can clear it.
    ''' </summary>
    Private _NumCsf_csfp As Int32
    ''' <summary>
    ''' CodPes_csfp is a plain Int32 that defaults to 0, like NumCsf_csfp. An object from the empty
    ''' constructor reads 0 for both until they are assigned.
    ''' </summary>
    Private _CodPes_csfp As Int32
    ''' <summary>
    ''' The ISS fields are declared first here, right after the two Int32 fields.
    ''' CodigoServicoFiscalInfo declares its ISS fields after its NumCimp fields instead.
    ''' </summary>
    Private _PorcBaseCalculoISS_csfp As Double
    Private _PorcISS_csfp As Double
    Private _DeduzirNfISS_csfp As Boolean
    Private _PorcBaseCalculoIRRF_csfp As Double
    Private _PorcIRRF_csfp As Double
    Private _DeduzirNfIRRF_csfp As Boolean
    ''' <summary>
    ''' As in CodigoServicoFiscalInfo, the INSS flag sits between the IRRF group and the INSS group.
    ''' </summary>
    Private _ReterINSSMenorQueMinimo_csfp As Boolean
    Private _PorcBaseCalculoINSS_csfp As Double
    Private _PorcINSS_csfp As Double
    Private _DeduzirNfINSS_csfp As Boolean
    Private _PorcBaseCalculoPIS_csfp As Double
    Private _PorcPIS_csfp As Double
    Private _DeduzirNfPIS_csfp As Boolean
    Private _PorcBaseCalculoCOFINS_csfp As Double
    Private _PorcCOFINS_csfp As Double
    Private _DeduzirNfCOFINS_csfp As Boolean
    Private _PorcBaseCalculoCSLL_csfp As Double
    Private _PorcCSLL_csfp As Double
    Private _DeduzirNfCSLL_csfp As Boolean
    ''' <summary>
    ''' The INSSAdicional triple keeps the order base, rate, flag that every other tax in this class
    ''' uses.
    ''' </summary>
    Private _PorcBaseCalculoINSSAdicional_csfp As Double
    Private _PorcINSSAdicional_csfp As Double
    Private _DeduzirNfINSSAdicional_csfp As Boolean
    ''' <summary>
    ''' Starts as Nothing. TipoINSSAdicional_csfp throws InvalidOperationException if read before it
    ''' is set.
    ''' </summary>
    Private _TipoINSSAdicional_csfp As Byte?
#End Region

#Region " Construtores "
    ''' <summary>
    ''' All Double fields are 0 and all flags are False. TipoINSSAdicional_csfp has no value, so
    ''' reading it throws until it is set.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The parameter order differs from CodigoServicoFiscalInfo's constructor: ISS comes first
    ''' here, right after the two keys. Values cannot be passed across position for position.
    ''' </summary>
    Public Sub New( _
            ByVal NumCsf_csfp As Int32, _
            ByVal CodPes_csfp As Int32, _
            ByVal PorcBaseCalculoISS_csfp As Double, _
            ByVal PorcISS_csfp As Double, _
            ByVal DeduzirNfISS_csfp As Boolean, _
            ByVal PorcBaseCalculoIRRF_csfp As Double, _
            ByVal PorcIRRF_csfp As Double, _
            ByVal DeduzirNfIRRF_csfp As Boolean, _
            ByVal ReterINSSMenorQueMinimo_csfp As Boolean, _
            ByVal PorcBaseCalculoINSS_csfp As Double, _
            ByVal PorcINSS_csfp As Double, _
            ByVal DeduzirNfINSS_csfp As Boolean, _
            ByVal PorcBaseCalculoPIS_csfp As Double, _
            ByVal PorcPIS_csfp As Double, _
            ByVal DeduzirNfPIS_csfp As Boolean, _
            ByVal PorcBaseCalculoCOFINS_csfp As Double, _
            ByVal PorcCOFINS_csfp As Double, _
            ByVal DeduzirNfCOFINS_csfp As Boolean, _
            ByVal PorcBaseCalculoCSLL_csfp As Double, _
            ByVal PorcCSLL_csfp As Double, _
            ByVal DeduzirNfCSLL_csfp As Boolean, _
            ByVal PorcBaseCalculoINSSAdicional_csfp As Double, _
            ByVal PorcINSSAdicional_csfp As Double, _
            ByVal DeduzirNfINSSAdicional_csfp As Boolean, _
            ByVal TipoINSSAdicional_csfp As Byte)
        ' Each assignment runs an Overridable setter, so an override in a derived class executes
        ' before that class's constructor body.
        Me.NumCsf_csfp = NumCsf_csfp
        ' The two Int32 arguments are stored as given, and no check is made that either is
        ' nonzero.
        Me.CodPes_csfp = CodPes_csfp
        ' The ISS triple arrives as arguments three to five, so a call copied from
        ' CodigoServicoFiscalInfo's constructor would put IRRF values into the ISS fields.
        Me.PorcBaseCalculoISS_csfp = PorcBaseCalculoISS_csfp
        Me.PorcISS_csfp = PorcISS_csfp
        Me.DeduzirNfISS_csfp = DeduzirNfISS_csfp
        Me.PorcBaseCalculoIRRF_csfp = PorcBaseCalculoIRRF_csfp
        Me.PorcIRRF_csfp = PorcIRRF_csfp
        Me.DeduzirNfIRRF_csfp = DeduzirNfIRRF_csfp
        ' This flag is the ninth argument here but the sixth in CodigoServicoFiscalInfo's
        ' constructor.
        Me.ReterINSSMenorQueMinimo_csfp = ReterINSSMenorQueMinimo_csfp
        Me.PorcBaseCalculoINSS_csfp = PorcBaseCalculoINSS_csfp
        Me.PorcINSS_csfp = PorcINSS_csfp
        Me.DeduzirNfINSS_csfp = DeduzirNfINSS_csfp
        Me.PorcBaseCalculoPIS_csfp = PorcBaseCalculoPIS_csfp
        Me.PorcPIS_csfp = PorcPIS_csfp
        Me.DeduzirNfPIS_csfp = DeduzirNfPIS_csfp
        Me.PorcBaseCalculoCOFINS_csfp = PorcBaseCalculoCOFINS_csfp
        Me.PorcCOFINS_csfp = PorcCOFINS_csfp
        Me.DeduzirNfCOFINS_csfp = DeduzirNfCOFINS_csfp
        Me.PorcBaseCalculoCSLL_csfp = PorcBaseCalculoCSLL_csfp
        Me.PorcCSLL_csfp = PorcCSLL_csfp
        Me.DeduzirNfCSLL_csfp = DeduzirNfCSLL_csfp
        ' The INSSAdicional triple takes arguments twenty-two to twenty-four, just before the
        ' single Byte.
        Me.PorcBaseCalculoINSSAdicional_csfp = PorcBaseCalculoINSSAdicional_csfp
        Me.PorcINSSAdicional_csfp = PorcINSSAdicional_csfp
        Me.DeduzirNfINSSAdicional_csfp = DeduzirNfINSSAdicional_csfp
        ' The Byte argument widens to Byte?. After this constructor, every getter of the class
        ' returns without throwing, unless a derived override of this setter skips storing.
        Me.TipoINSSAdicional_csfp = TipoINSSAdicional_csfp
    End Sub
#End Region

#Region " Properties "
    ''' <summary>
    ''' This pass-through does not check that the number matches the Num_csf of any
    ''' CodigoServicoFiscalInfo object.
    ''' </summary>
    Public Overridable Property NumCsf_csfp() As Int32
        Get
            Return _NumCsf_csfp
        End Get
        Set(ByVal Value As Int32)
            _NumCsf_csfp = Value
        End Set
    End Property

    Public Overridable Property CodPes_csfp() As Int32
        Get
            Return _CodPes_csfp
        End Get
        Set(ByVal Value As Int32)
            _CodPes_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' The ISS base percentage defaults to 0 and accepts any Double. A stored 0 looks the same as
    ''' one that was never set.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoISS_csfp() As Double
        Get
            Return _PorcBaseCalculoISS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoISS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcISS_csfp() As Double
        Get
            Return _PorcISS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcISS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfISS_csfp() As Boolean
        Get
            Return _DeduzirNfISS_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfISS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoIRRF_csfp() As Double
        Get
            Return _PorcBaseCalculoIRRF_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoIRRF_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcIRRF_csfp() As Double
        Get
            Return _PorcIRRF_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcIRRF_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfIRRF_csfp() As Boolean
        Get
            Return _DeduzirNfIRRF_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfIRRF_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' This flag is stored independently of the INSS rate and base, and nothing in this class reads
    ''' it.
    ''' </summary>
    Public Overridable Property ReterINSSMenorQueMinimo_csfp() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csfp
        End Get
        Set(ByVal Value As Boolean)
            _ReterINSSMenorQueMinimo_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSS_csfp() As Double
        Get
            Return _PorcBaseCalculoINSS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoINSS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcINSS_csfp() As Double
        Get
            Return _PorcINSS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcINSS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSS_csfp() As Boolean
        Get
            Return _DeduzirNfINSS_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoPIS_csfp() As Double
        Get
            Return _PorcBaseCalculoPIS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoPIS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcPIS_csfp() As Double
        Get
            Return _PorcPIS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcPIS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfPIS_csfp() As Boolean
        Get
            Return _DeduzirNfPIS_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfPIS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCOFINS_csfp() As Double
        Get
            Return _PorcBaseCalculoCOFINS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoCOFINS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcCOFINS_csfp() As Double
        Get
            Return _PorcCOFINS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcCOFINS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCOFINS_csfp() As Boolean
        Get
            Return _DeduzirNfCOFINS_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCOFINS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoCSLL_csfp() As Double
        Get
            Return _PorcBaseCalculoCSLL_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoCSLL_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcCSLL_csfp() As Double
        Get
            Return _PorcCSLL_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcCSLL_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCSLL_csfp() As Boolean
        Get
            Return _DeduzirNfCSLL_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCSLL_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSSAdicional values here are separate from the same-named values in
    ''' CodigoServicoFiscalInfo. Nothing copies between them.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSSAdicional_csfp() As Double
        Get
            Return _PorcBaseCalculoINSSAdicional_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoINSSAdicional_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcINSSAdicional_csfp() As Double
        Get
            Return _PorcINSSAdicional_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcINSSAdicional_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSSAdicional_csfp() As Boolean
        Get
            Return _DeduzirNfINSSAdicional_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSSAdicional_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws while the field has no value. The setter takes Byte, so it can never be cleared
    ''' again.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_csfp() As Byte
        Get
            ' For example, after New CodigoServicoFiscalPessoaInfo() followed by
            ' TipoINSSAdicional_csfp = 0, this returns 0. Without that assignment, the same read
            ' throws InvalidOperationException.
            Return _TipoINSSAdicional_csfp.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoINSSAdicional_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' Not Shared, so each instance keeps its own Static col_names. The object is created on the
    ''' first call and the same one is returned afterwards.
    ''' </summary>
    Public Function ColumnNames() As _CodigoServicoFiscalPessoa.CodigoServicoFiscalPessoaColumnNames
        ' Declared with no initializer, the Static local starts as Nothing and keeps its value
        ' between calls on this instance.
        Static col_names As _CodigoServicoFiscalPessoa.CodigoServicoFiscalPessoaColumnNames
        If col_names Is Nothing Then
            ' The object is created on demand with its type's parameterless constructor, so an
            ' instance that never calls ColumnNames never builds one.
            col_names = New _CodigoServicoFiscalPessoa.CodigoServicoFiscalPessoaColumnNames
        End If
        ' Later calls on the same instance return this same reference, not a copy.
        Return col_names
    End Function

#End Region

End Class
