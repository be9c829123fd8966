' Holds one six-field record (two Int32 numbers, two Double percentages, a Boolean flag and an
' Int16) behind Overridable properties, with a lazily cached ColumnNames object. No field is
' Nullable, so every getter returns a value even on an object made by the empty constructor.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CodigoServicoFiscalContribuinteInfo
Inherits Info
    ''' <summary>
    ''' Fields are Protected, so derived classes can set them directly without passing through the
    ''' property setters.
    ''' </summary>
    Protected _Num_csfc As System.Int32
Protected _NumCsf_csfc As System.Int32
Protected _PorcBaseCalculoISS_csfc As System.Double
Protected _PorcISS_csfc As System.Double
Protected _DeduzirNfISS_csfc As System.Boolean
Protected _Empresa_csfc As System.Int16    
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Fills every field through the Overridable properties, so derived setter overrides run during
    ''' construction. Empresa_csfc takes an Int16, which limits it to -32768 through 32767.
    ''' </summary>
    Public Sub New(ByVal Num_csfc As System.Int32, ByVal NumCsf_csfc As System.Int32, ByVal PorcBaseCalculoISS_csfc As System.Double, ByVal PorcISS_csfc As System.Double, ByVal DeduzirNfISS_csfc As System.Boolean, ByVal Empresa_csfc As System.Int16)
        Me.Num_csfc = Num_csfc
        Me.NumCsf_csfc = NumCsf_csfc
        Me.PorcBaseCalculoISS_csfc = PorcBaseCalculoISS_csfc
        Me.PorcISS_csfc = PorcISS_csfc
        Me.DeduzirNfISS_csfc = DeduzirNfISS_csfc
        Me.Empresa_csfc = Empresa_csfc
    End Sub

Public Overridable Property Num_csfc As System.Int32
Get
Return Me._Num_csfc
End Get
Set
Me._Num_csfc = Value
End Set
End Property

Public Overridable Property NumCsf_csfc As System.Int32
Get
Return Me._NumCsf_csfc
End Get
Set
Me._NumCsf_csfc = Value
End Set
End Property

Public Overridable Property PorcBaseCalculoISS_csfc As System.Double
Get
Return Me._PorcBaseCalculoISS_csfc
End Get
Set
Me._PorcBaseCalculoISS_csfc = Value
End Set
End Property

Public Overridable Property PorcISS_csfc As System.Double
Get
Return Me._PorcISS_csfc
End Get
Set
Me._PorcISS_csfc = Value
End Set
End Property

Public Overridable Property DeduzirNfISS_csfc As System.Boolean
Get
Return Me._DeduzirNfISS_csfc
End Get
Set
Me._DeduzirNfISS_csfc = Value
End Set
End Property

Public Overridable Property Empresa_csfc As System.Int16
Get
Return Me._Empresa_csfc
End Get
Set
Me._Empresa_csfc = Value
End Set
End Property

    Private _colunas As _CodigoServicoFiscalContribuinte.CodigoServicoFiscalContribuinteColumnNames

    Public Function ColumnNames() As _CodigoServicoFiscalContribuinte.CodigoServicoFiscalContribuinteColumnNames
        ' The first call creates the column-name object; later calls on the same instance return
        ' that one.
        If _colunas Is Nothing Then
            _colunas = New _CodigoServicoFiscalContribuinte.CodigoServicoFiscalContribuinteColumnNames
        End If
        Return _colunas
    End Function
End Class
