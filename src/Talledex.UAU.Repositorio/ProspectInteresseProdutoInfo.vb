' Carries the three integer keys of one record of the _pip fields as overridable properties. All
' three use plain Int32 backing fields, so unlike most of the other classes here nothing throws on
' read; unset keys read as 0. ColumnNames returns a DAL column-name mapping object created once
' per instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectInteresseProdutoInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Sets the three keys through their Overridable properties, so a derived override of any
    ''' setter runs during construction.
    ''' </summary>
    Sub New( _
    ByVal NumProd_pip As System.Int32, _
    ByVal NumPpt_pip As System.Int32, _
    ByVal NumPpi_pip As System.Int32)
        Me.NumProd_pip = NumProd_pip
        Me.NumPpt_pip = NumPpt_pip
        Me.NumPpi_pip = NumPpi_pip
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _NumProd_pip As System.Int32
#Region " Codigo pip "
    Public Overridable Property NumProd_pip() As System.Int32
        Get
            Return _NumProd_pip
        End Get
        Set(ByVal Value As System.Int32)
            _NumProd_pip = Value
        End Set
    End Property
#End Region

    Private _NumPpt_pip As System.Int32
#Region " Codigo da Prospecção "
    Public Overridable Property NumPpt_pip() As System.Int32
        Get
            Return _NumPpt_pip
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpt_pip = Value
        End Set
    End Property
#End Region

    Private _NumPpi_pip As System.Int32
#Region " Codigo do Interesse "
    Public Overridable Property NumPpi_pip() As System.Int32
        Get
            Return _NumPpi_pip
        End Get
        Set(ByVal Value As System.Int32)
            _NumPpi_pip = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' The Static local keeps the object across calls on this instance, so it is built only on the
    ''' first call.
    ''' </summary>
    Public Function ColumnNames() As _ProspectInteresseProduto.ProspectInteresseProdutoColumnNames
        Static CN As _ProspectInteresseProduto.ProspectInteresseProdutoColumnNames
        If CN Is Nothing Then CN = New _ProspectInteresseProduto.ProspectInteresseProdutoColumnNames
        Return CN
    End Function

#End Region

End Class
