' Carries one PessoaServicoFiscal row, a pair of Integer codes, as a COM-visible data object with
' plain properties and a cached DAL column-name helper.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual turns the public members into a dual COM interface, so changes to them reach COM
''' clients.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PessoaServicoFiscalInfo
    Inherits Info

#Region "Atributos"

    Private _NumCsf_psf As Integer
    Private _CodPes_psf As Integer

#End Region

#Region "Construtores"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets both codes through the Overridable setters; with the parameterless constructor both
    ''' stay 0.
    ''' </summary>
    Public Sub New(ByVal NumCsf_psf As Integer, ByVal CodPes_psf As Integer)
        Me.NumCsf_psf = NumCsf_psf
        Me.CodPes_psf = CodPes_psf
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property NumCsf_psf() As Integer
        Get
            Return _NumCsf_psf
        End Get
        Set(ByVal Value As Integer)
            _NumCsf_psf = Value
        End Set
    End Property

    Public Overridable Property CodPes_psf() As Integer
        Get
            Return _CodPes_psf
        End Get
        Set(ByVal Value As Integer)
            _CodPes_psf = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Cached per instance; Nothing until ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _PessoaServicoFiscal.PessoaServicoFiscalColumnNames
    Public Function ColumnNames() As _PessoaServicoFiscal.PessoaServicoFiscalColumnNames
        ' Built once on first use, then returned unchanged.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PessoaServicoFiscal.PessoaServicoFiscalColumnNames()
        End If
        Return _columnNames
    End Function

End Class
