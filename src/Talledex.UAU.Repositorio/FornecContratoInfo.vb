''' <summary>
''' Holds three numeric values (a Short and two Integers) behind overridable properties, inheriting
''' Talledex.UAU.DAL.Info. It fills them either through the three-argument constructor or by setting
''' properties after the empty one. ColumnNames returns a per-instance helper created on first use.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FornecContratoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _Empresa_FornCont As Short
    Private _CodCont_FornCont As Integer
    Private _CodPes_FornCont As Integer
#End Region

#Region "Construtores"
    ''' <summary>
    ''' All three values stay 0 until they are set, since every field is a value type.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Takes Empresa_FornCont first, then CodCont_FornCont and CodPes_FornCont, and routes each
    ''' through its overridable setter.
    ''' </summary>
    Public Sub New(ByVal Empresa_FornCont As Short, ByVal CodCont_FornCont As Integer, ByVal CodPes_FornCont As Integer)
        Me.Empresa_FornCont = Empresa_FornCont
        Me.CodCont_FornCont = CodCont_FornCont
        Me.CodPes_FornCont = CodPes_FornCont
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_FornCont() As Short
        Get
            Return _Empresa_FornCont
        End Get
        Set(ByVal value As Short)
            _Empresa_FornCont = value
        End Set
    End Property

    Public Overridable Property CodCont_FornCont() As Integer
        Get
            Return _CodCont_FornCont
        End Get
        Set(ByVal value As Integer)
            _CodCont_FornCont = value
        End Set
    End Property

    Public Overridable Property CodPes_FornCont() As Integer
        Get
            Return _CodPes_FornCont
        End Get
        Set(ByVal value As Integer)
            _CodPes_FornCont = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FornecContrato.FornecContratoColumnNames
    ''' <summary>
    ''' Creates the helper only while the cache is Nothing, so repeated calls share one object.
    ''' </summary>
    Public Function ColumnNames() As _FornecContrato.FornecContratoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FornecContrato.FornecContratoColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
