''' <summary>
''' Carries four numeric values (three Integers and one Short) through overridable properties over
''' private fields, deriving from Talledex.UAU.DAL.Info. Three of its fields share name stems and
''' types with those of FornecContratoInfo, and NumHistCont_FornContHist is added. Instances are
''' filled by the four-argument constructor, or by property setters after the empty constructor.
''' ColumnNames returns a cached helper.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FornecContratoHistInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _CodPes_FornContHist As Integer
    ''' <summary>
    ''' This is a Short, unlike the other fields, which are Integers, so Empresa_FornContHist only
    ''' holds -32768 to 32767.
    ''' </summary>
    Private _Empresa_FornContHist As Short
    Private _CodCont_FornContHist As Integer
    Private _NumHistCont_FornContHist As Integer
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameter order is CodPes, Empresa, CodCont, NumHistCont, while FornecContratoInfo takes
    ''' Empresa first, so positional arguments cannot be moved across unchanged.
    ''' </summary>
    Public Sub New(ByVal CodPes_FornContHist As Integer, ByVal Empresa_FornContHist As Short, ByVal CodCont_FornContHist As Integer, ByVal NumHistCont_FornContHist As Integer)
        Me.CodPes_FornContHist = CodPes_FornContHist
        Me.Empresa_FornContHist = Empresa_FornContHist
        Me.CodCont_FornContHist = CodCont_FornContHist
        Me.NumHistCont_FornContHist = NumHistCont_FornContHist
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property CodPes_FornContHist() As Integer
        Get
            Return _CodPes_FornContHist
        End Get
        Set(ByVal value As Integer)
            _CodPes_FornContHist = value
        End Set
    End Property

    Public Overridable Property Empresa_FornContHist() As Short
        Get
            Return _Empresa_FornContHist
        End Get
        Set(ByVal value As Short)
            _Empresa_FornContHist = value
        End Set
    End Property

    Public Overridable Property CodCont_FornContHist() As Integer
        Get
            Return _CodCont_FornContHist
        End Get
        Set(ByVal value As Integer)
            _CodCont_FornContHist = value
        End Set
    End Property

    Public Overridable Property NumHistCont_FornContHist() As Integer
        Get
            Return _NumHistCont_FornContHist
        End Get
        Set(ByVal value As Integer)
            _NumHistCont_FornContHist = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FornecContratoHist.FornecContratoHistColumnNames
    ''' <summary>
    ''' Builds the column-names helper lazily, once, and returns it on every call.
    ''' </summary>
    Public Function ColumnNames() As _FornecContratoHist.FornecContratoHistColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FornecContratoHist.FornecContratoHistColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
