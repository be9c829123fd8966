' Carries one record as a property bag, filled by the full constructor or the Overridable setters.
' Only CodMedOrigem_AdMed is Nullable, yet its property still takes and returns a plain Int32. It
' can therefore be empty only after the parameterless constructor, and reading it then throws
' until it is set. ColumnNames caches one column-name object per instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual builds a COM dual interface from the public members, so changes to them alter what
''' early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class VincAdiantMedicaoInfo
    Inherits Info

#Region " Variables "

    Private _Empresa_AdMed As System.Int16
    Private _Contrato_AdMed As System.Int32
    Private _NumAdiant_AdMed As System.Int32
    Private _CodMed_AdMed As System.Int32
    Private _Valor_AdMed As System.Double
    ''' <summary>
    ''' Empty after New(); the Int32 getter's conversion throws InvalidOperationException while it
    ''' has no value, and no setter call can make it empty again.
    ''' </summary>
    Private _CodMedOrigem_AdMed As System.Nullable(Of System.Int32)

#End Region

#Region " Constructors "

    Public Sub New()
    End Sub

    ''' <summary>
    ''' CodMedOrigem_AdMed is a plain Int32 parameter, so this constructor always fills it and there
    ''' is no way to pass an empty value here.
    ''' </summary>
    Public Sub New(
                    ByVal Empresa_AdMed As System.Int16, _
                    ByVal Contrato_AdMed As System.Int32, _
                    ByVal NumAdiant_AdMed As System.Int32, _
                    ByVal CodMed_AdMed As System.Int32, _
                    ByVal Valor_AdMed As System.Double, _
                    ByVal CodMedOrigem_AdMed As System.Int32 _
                    )

        ' Property setters are used rather than fields, so derived overrides run during
        ' construction.
        Me.Empresa_AdMed = Empresa_AdMed
        Me.Contrato_AdMed = Contrato_AdMed
        Me.NumAdiant_AdMed = NumAdiant_AdMed
        Me.CodMed_AdMed = CodMed_AdMed
        Me.Valor_AdMed = Valor_AdMed
        Me.CodMedOrigem_AdMed = CodMedOrigem_AdMed
    End Sub

#End Region

#Region " Public Properties "

    Public Overridable Property Empresa_AdMed() As System.Int16
        Get
            Return _Empresa_AdMed
        End Get
        Set(ByVal Value As System.Int16)
            _Empresa_AdMed = Value
        End Set
    End Property

    Public Overridable Property Contrato_AdMed() As System.Int32
        Get
            Return _Contrato_AdMed
        End Get
        Set(ByVal Value As System.Int32)
            _Contrato_AdMed = Value
        End Set
    End Property

    Public Overridable Property NumAdiant_AdMed() As System.Int32
        Get
            Return _NumAdiant_AdMed
        End Get
        Set(ByVal Value As System.Int32)
            _NumAdiant_AdMed = Value
        End Set
    End Property

    Public Overridable Property CodMed_AdMed() As System.Int32
        Get
            Return _CodMed_AdMed
        End Get
        Set(ByVal Value As System.Int32)
            _CodMed_AdMed = Value
        End Set
    End Property

    Public Overridable Property Valor_AdMed() As System.Double
        Get
            Return _Valor_AdMed
        End Get
        Set(ByVal Value As System.Double)
            _Valor_AdMed = Value
        End Set
    End Property

    Public Overridable Property CodMedOrigem_AdMed() As System.Int32
        Get
            Return _CodMedOrigem_AdMed
        End Get
        Set(ByVal Value As System.Int32)
            _CodMedOrigem_AdMed = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    Private _ColumnNames As _VincAdiantMedicao.VincAdiantMedicaoColumnNames

    ''' <summary>
    ''' Creates the object on the first call; the same object is returned afterwards.
    ''' </summary>
    Public Function ColumnNames() As _VincAdiantMedicao.VincAdiantMedicaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _VincAdiantMedicao.VincAdiantMedicaoColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
