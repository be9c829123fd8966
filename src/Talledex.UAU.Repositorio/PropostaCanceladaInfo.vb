' Carries seven values (a Short, two Integers, a DateTime and three Strings) in private fields
' behind overridable get/set properties, plus a column-names object built on demand. No property
' checks or changes its value, so a caller reads back exactly what it stored. Any range or
' empty-string rule must be applied before these setters are called.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class PropostaCanceladaInfo
    Inherits Info

    Private _Empresa_ppd As Short

    Private _Obra_ppd As String

    Private _NumPrpBloco_ppd As Integer

    Private _NumProposta_ppd As Integer

    Private _UsrCad_ppd As String

    Private _DataCad_ppd As DateTime

    Private _Obs_ppd As String

    ''' <summary>
    ''' Assigns through the properties rather than the fields. A subclass that overrides a setter
    ''' therefore sees these values, and its override runs before the subclass constructor body has
    ''' executed.
    ''' </summary>
    Public Sub New(ByVal Empresa_ppd As Short, ByVal Obra_ppd As String, ByVal NumPrpBloco_ppd As Integer, ByVal NumProposta_ppd As Integer, ByVal UsrCad_ppd As String, ByVal DataCad_ppd As DateTime, ByVal Obs_ppd As String)
        Me.Empresa_ppd = Empresa_ppd

        Me.Obra_ppd = Obra_ppd

        Me.NumPrpBloco_ppd = NumPrpBloco_ppd

        Me.NumProposta_ppd = NumProposta_ppd

        Me.UsrCad_ppd = UsrCad_ppd

        Me.DataCad_ppd = DataCad_ppd

        Me.Obs_ppd = Obs_ppd
    End Sub

    ''' <summary>
    ''' Leaves every field at its type default: zero for the numbers, Nothing for the strings and
    ''' DateTime.MinValue for DataCad_ppd. Code reading DataCad_ppd afterwards cannot tell an unset
    ''' date from that value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Overridable Property Empresa_ppd() As Short
        Get
            Return Me._Empresa_ppd
        End Get
        Set(ByVal value As Short)
            Me._Empresa_ppd = value
        End Set
    End Property

    Public Overridable Property Obra_ppd() As String
        Get
            Return Me._Obra_ppd
        End Get
        Set(ByVal value As String)
            Me._Obra_ppd = value
        End Set
    End Property

    Public Overridable Property NumPrpBloco_ppd() As Integer
        Get
            Return Me._NumPrpBloco_ppd
        End Get
        Set(ByVal value As Integer)
            Me._NumPrpBloco_ppd = value
        End Set
    End Property

    Public Overridable Property NumProposta_ppd() As Integer
        Get
            Return Me._NumProposta_ppd
        End Get
        Set(ByVal value As Integer)
            Me._NumProposta_ppd = value
        End Set
    End Property

    Public Overridable Property UsrCad_ppd() As String
        Get
            Return Me._UsrCad_ppd
        End Get
        Set(ByVal value As String)
            Me._UsrCad_ppd = value
        End Set
    End Property

    Public Overridable Property DataCad_ppd() As DateTime
        Get
            Return Me._DataCad_ppd
        End Get
        Set(ByVal value As DateTime)
            Me._DataCad_ppd = value
        End Set
    End Property

    Public Overridable Property Obs_ppd() As String
        Get
            Return Me._Obs_ppd
        End Get
        Set(ByVal value As String)
            Me._Obs_ppd = value
        End Set
    End Property

    Private colunas As _PropostaCancelada.PropostaCanceladaColumnNames
    ''' <summary>
    ''' Built on the first call and cached in colunas, so repeated calls on one instance return the
    ''' same object.
    ''' </summary>
    Public Function ColumnNames() As _PropostaCancelada.PropostaCanceladaColumnNames
        If colunas Is Nothing Then
            colunas = New _PropostaCancelada.PropostaCanceladaColumnNames()
        End If
        Return colunas
    End Function
End Class
