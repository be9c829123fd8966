' Holds one ten-field record as a settable object: four Double percentages, three Boolean flags,
' an Int32, a String and one Nullable Byte, each behind an Overridable property. Values are stored
' exactly as given, with no range checks and no consistency checks between the percentage fields.
' The full constructor fills every field including the Nullable one, while the empty constructor
' leaves that field unset, so its getter throws until it is assigned. ColumnNames builds its
' column-name object on first use and keeps it for the instance.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoServicoFiscalCNAEInfo
    Inherits Info
    Private _NumCsf_csfc As System.Int32
    Private _CodigoAec_csfc As System.String
    ''' <summary>
    ''' The Doubles store whatever scale the caller uses. For example, 20 and 0.2 are both accepted
    ''' unchanged, so every reader and writer must agree on one convention.
    ''' </summary>
    Private _PorcBaseCalculoINSS_csfc As System.Double
    Private _PorcINSS_csfc As System.Double
    Private _DeduzirNfINSS_csfc As System.Boolean
    Private _ReterINSSMenorQueMinimo_csfc As System.Boolean
    Private _PorcBaseCalculoINSSAdicional_csfc As System.Double
    Private _PorcINSSAdicional_csfc As System.Double
    Private _DeduzirNfINSSAdicional_csfc As System.Boolean
    ''' <summary>
    ''' The only Nullable field in this class: it is empty after the parameterless constructor, and
    ''' TipoINSSAdicional_csfc reads it with .Value.
    ''' </summary>
    Private _TipoINSSAdicional_csfc As System.Nullable(Of System.Byte)

    ''' <summary>
    ''' Defaults are 0.0 for the four Doubles, False for the three flags, 0 for NumCsf_csfc and
    ''' Nothing for CodigoAec_csfc, with no value in _TipoINSSAdicional_csfc.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New( _
                ByVal NumCsf_csfc As System.Int32, _
                ByVal CodigoAec_csfc As System.String, _
                ByVal PorcBaseCalculoINSS_csfc As System.Double, _
                ByVal PorcINSS_csfc As System.Double, _
                ByVal DeduzirNfINSS_csfc As System.Boolean, _
                ByVal ReterINSSMenorQueMinimo_csfc As System.Boolean, _
                ByVal PorcBaseCalculoINSSAdicional_csfc As System.Double, _
                ByVal PorcINSSAdicional_csfc As System.Double, _
                ByVal DeduzirNfINSSAdicional_csfc As System.Boolean, _
                ByVal TipoINSSAdicional_csfc As System.Byte)
        ' Writes go through the Overridable properties, so a derived class's setter runs here.
        ' TipoINSSAdicional_csfc arrives as a plain Byte and is always stored as present.
        Me.NumCsf_csfc = NumCsf_csfc
        Me.CodigoAec_csfc = CodigoAec_csfc
        Me.PorcBaseCalculoINSS_csfc = PorcBaseCalculoINSS_csfc
        Me.PorcINSS_csfc = PorcINSS_csfc
        Me.DeduzirNfINSS_csfc = DeduzirNfINSS_csfc
        Me.ReterINSSMenorQueMinimo_csfc = ReterINSSMenorQueMinimo_csfc
        Me.PorcBaseCalculoINSSAdicional_csfc = PorcBaseCalculoINSSAdicional_csfc
        Me.PorcINSSAdicional_csfc = PorcINSSAdicional_csfc
        Me.DeduzirNfINSSAdicional_csfc = DeduzirNfINSSAdicional_csfc
        Me.TipoINSSAdicional_csfc = TipoINSSAdicional_csfc
    End Sub

    Public Overridable Property NumCsf_csfc As System.Int32
        Get
            Return Me._NumCsf_csfc
        End Get
        Set
            Me._NumCsf_csfc = Value
        End Set
    End Property

    Public Overridable Property CodigoAec_csfc As System.String
        Get
            Return Me._CodigoAec_csfc
        End Get
        Set
            Me._CodigoAec_csfc = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSS_csfc As System.Double
        Get
            Return Me._PorcBaseCalculoINSS_csfc
        End Get
        Set
            Me._PorcBaseCalculoINSS_csfc = value
        End Set
    End Property

    Public Overridable Property PorcINSS_csfc As System.Double
        Get
            Return Me._PorcINSS_csfc
        End Get
        Set
            Me._PorcINSS_csfc = value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSS_csfc As System.Boolean
        Get
            Return Me._DeduzirNfINSS_csfc
        End Get
        Set
            Me._DeduzirNfINSS_csfc = value
        End Set
    End Property

    Public Overridable Property ReterINSSMenorQueMinimo_csfc As System.Boolean
        Get
            Return Me._ReterINSSMenorQueMinimo_csfc
        End Get
        Set
            Me._ReterINSSMenorQueMinimo_csfc = value
        End Set
    End Property

    Public Overridable Property PorcBaseCalculoINSSAdicional_csfc As System.Double
        Get
            Return Me._PorcBaseCalculoINSSAdicional_csfc
        End Get
        Set
            Me._PorcBaseCalculoINSSAdicional_csfc = value
        End Set
    End Property

    Public Overridable Property PorcINSSAdicional_csfc As System.Double
        Get
            Return Me._PorcINSSAdicional_csfc
        End Get
        Set
            Me._PorcINSSAdicional_csfc = value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSSAdicional_csfc As System.Boolean
        Get
            Return Me._DeduzirNfINSSAdicional_csfc
        End Get
        Set
            Me._DeduzirNfINSSAdicional_csfc = value
        End Set
    End Property

    ''' <summary>
    ''' Unwraps with .Value, so a read before any assignment throws InvalidOperationException; after
    ''' assigning 0 the read returns 0 instead of throwing.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_csfc As System.Byte
        Get
            Return Me._TipoINSSAdicional_csfc.Value
        End Get
        Set
            Me._TipoINSSAdicional_csfc = value
        End Set
    End Property

    Private _colunas As _CodigoServicoFiscalCNAE.CodigoServicoFiscalCNAEColumnNames

    Public Function ColumnNames() As _CodigoServicoFiscalCNAE.CodigoServicoFiscalCNAEColumnNames
        ' Lazily created and cached: there is one column-name object per instance, returned
        ' unchanged on every later call.
        If _colunas Is Nothing Then
            _colunas = New _CodigoServicoFiscalCNAE.CodigoServicoFiscalCNAEColumnNames
        End If
        Return _colunas
    End Function
End Class
