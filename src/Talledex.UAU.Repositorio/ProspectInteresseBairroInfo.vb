' Carries the values of one record of the _pib fields as overridable properties. The four key
' integers read as 0 when unset. NumBrr_pib is held in a Nullable field and throws on read until
' assigned. ColumnNames returns a DAL column-name mapping object created on first call and reused
' by the same instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectInteresseBairroInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Assigns the five fields through their properties, so NumBrr_pib always holds a value
    ''' afterwards, even when 0 is passed.
    ''' </summary>
    Sub New( _
    ByVal NumPpt_pib As System.Int32, _
    ByVal NumPpi_pib As System.Int32, _
    ByVal Num_Pib As System.Int32, _
    ByVal NumCid_pib As System.Int32, _
    ByVal NumBrr_pib As System.Int32)
        Me.NumPpt_pib = NumPpt_pib
        Me.NumPpi_pib = NumPpi_pib
        Me.Num_Pib = Num_Pib
        Me.NumCid_pib = NumCid_pib
        Me.NumBrr_pib = NumBrr_pib
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _NumPpt_pib As System.Int32
#Region " Código Prospecção "
    Public Overridable Property NumPpt_pib() As System.Int32
        Get
            Return _NumPpt_pib
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpt_pib = Value
        End Set
    End Property
#End Region

    Private _NumPpi_pib As System.Int32
#Region " Cód. do Interesse "
    Public Overridable Property NumPpi_pib() As System.Int32
        Get
            Return _NumPpi_pib
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpi_pib = Value
        End Set
    End Property
#End Region

    Private _Num_Pib As System.Int32
#Region " Cód. Interesse do Prospect "
    Public Overridable Property Num_Pib() As System.Int32
        Get
            Return _Num_Pib
        End Get
        Set(ByVal Value As System.Int32)
            _Num_Pib = Value
        End Set
    End Property
#End Region

    Private _NumCid_pib As System.Int32
#Region " Cód. Cidade "
    Public Overridable Property NumCid_pib() As System.Int32
        Get
            Return _NumCid_pib
        End Get
        Set(ByVal Value As System.Int32)
            _NumCid_pib = Value
        End Set
    End Property
#End Region

    Private _NumBrr_pib As System.Nullable(Of System.Int32)
#Region " Cód. Bairro "
    Public Overridable Property NumBrr_pib() As System.Int32
        Get
            ' Throws InvalidOperationException until a value has been assigned through the setter
            ' or the full constructor.
            Return _NumBrr_pib.Value
        End Get
        Set(ByVal Value As System.Int32)
            _NumBrr_pib = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' Builds the mapping object on the first call for this instance and returns the same one
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProspectInteresseBairro.ProspectInteresseBairroColumnNames
        Static CN As _ProspectInteresseBairro.ProspectInteresseBairroColumnNames
        If CN Is Nothing Then CN = New _ProspectInteresseBairro.ProspectInteresseBairroColumnNames
        Return CN
    End Function

#End Region

End Class
