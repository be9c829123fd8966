' Carries six values for one CartaCorrecaoElet record, each in a private backing field behind an
' Overridable property, and lazily supplies a ColumnNames object. No field is Nullable, so every
' getter works before any set: numbers read 0, strings read Nothing and the date reads
' DateTime.MinValue.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.SqlClient.SqlHelper
Imports Talledex.UAU.DAL.SqlClient.SqlHelperParameterCache

#Region "Info class for table CartaCorrecaoElet"

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CartaCorrecaoEletInfo
    Inherits Talledex.UAU.DAL.Info

    ' Constructors...
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Sets all six values through the properties; Me. distinguishes each property from the
    ''' parameter of the same name.
    ''' </summary>
    Public Sub New(ByVal Empresa_cce As int16, ByVal NumNf_cce As int32, ByVal NumSeqCorrecao_cce As int16, ByVal CartaCorrecao_cce As string, ByVal DataCorrecao_cce As DateTime, ByVal ArquivoXML_cce As string)
        Me.Empresa_cce = Empresa_cce
        Me.NumNf_cce = NumNf_cce
        Me.NumSeqCorrecao_cce = NumSeqCorrecao_cce
        Me.CartaCorrecao_cce = CartaCorrecao_cce
        Me.DataCorrecao_cce = DataCorrecao_cce
        Me.ArquivoXML_cce = ArquivoXML_cce
    End Sub

    ' Public Properties...
    Public Overridable Property Empresa_cce As int16
        Get
            Return _Empresa_cce
        End Get
        Set(ByVal value As int16)
            _Empresa_cce = value
        End Set
    End Property
    Private _Empresa_cce As int16

    Public Overridable Property NumNf_cce As int32
        Get
            Return _NumNf_cce
        End Get
        Set(ByVal value As int32)
            _NumNf_cce = value
        End Set
    End Property
    Private _NumNf_cce As int32

    Public Overridable Property NumSeqCorrecao_cce As int16
        Get
            Return _NumSeqCorrecao_cce
        End Get
        Set(ByVal value As int16)
            _NumSeqCorrecao_cce = value
        End Set
    End Property
    ''' <summary>
    ''' Int16, so values must fit -32768 to 32767, a narrower range than the Int32 NumNf_cce.
    ''' </summary>
    Private _NumSeqCorrecao_cce As int16

    Public Overridable Property CartaCorrecao_cce As string
        Get
            Return _CartaCorrecao_cce
        End Get
        Set(ByVal value As string)
            _CartaCorrecao_cce = value
        End Set
    End Property
    Private _CartaCorrecao_cce As string

    Public Overridable Property DataCorrecao_cce As DateTime
        Get
            Return _DataCorrecao_cce
        End Get
        Set(ByVal value As DateTime)
            _DataCorrecao_cce = value
        End Set
    End Property
    Private _DataCorrecao_cce As DateTime

    Public Overridable Property ArquivoXML_cce As string
        Get
            Return _ArquivoXML_cce
        End Get
        Set(ByVal value As string)
            _ArquivoXML_cce = value
        End Set
    End Property
    ''' <summary>
    ''' Kept as a plain string; nothing in this class parses or checks its content.
    ''' </summary>
    Private _ArquivoXML_cce As string


    ' Public methods...
Public Overloads Function ColumnNames() As _CartaCorrecaoElet.CartaCorrecaoEletColumnNames
' The first call creates and caches the names object; later calls return the same one.
If _ColumnNames Is Nothing Then
	_ColumnNames = New _CartaCorrecaoElet.CartaCorrecaoEletColumnNames()
End If
Return _ColumnNames
End Function

    ' Private variables...
    Private _ColumnNames As _CartaCorrecaoElet.CartaCorrecaoEletColumnNames
End Class ' End of CartaCorrecaoEletInfo

#End Region
