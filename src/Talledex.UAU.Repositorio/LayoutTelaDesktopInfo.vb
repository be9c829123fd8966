' Holds one record of four strings (Usuario_ltd, FormularioPai_ltd, Formulario_ltd, Controle_ltd)
' and two integers (Altura_ltd, Largura_ltd) on top of the Info base class. Values come in either
' through the six-argument constructor, which passes each one through its property setter, or one
' at a time after the parameterless constructor. ColumnNames hands callers a column-name object
' from the DAL namespace, created on first request.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM interop expose a class interface with both late-bound and early-bound access
''' to every public member, so adding, removing or reordering public members changes what COM
''' callers see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> Public Class LayoutTelaDesktopInfo
    Inherits Info

#Region "Declarações internas"
    ''' <summary>
    ''' After the parameterless constructor these keep their type defaults: Nothing for the four
    ''' strings and 0 for Altura and Largura.
    ''' </summary>
    Private _Usuario_ltd As String
    Private _FormularioPai_ltd As String
    Private _Formulario_ltd As String
    Private _Controle_ltd As String
    Private _Altura_ltd As Integer
    Private _Largura_ltd As Integer
#End Region


#Region "Construtors e Destructors"
    ''' <summary>
    ''' Construtor
    ''' Construtor vazio
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Construtor
    ''' Construtor com alusão aos dados
    ''' </summary>
    Public Sub New(ByVal Usuario_ltd As String, ByVal FormularioPai_ltd As String, ByVal Formulario_ltd As String, ByVal Controle_ltd As String, ByVal Altura_ltd As Int32, ByVal Largura_ltd As Int32)
        MyBase.New()
        ' Assigning through the Overridable properties rather than the fields means a derived
        ' class's setter override runs here, before that derived class's own constructor body.
        Me.Usuario_ltd = Usuario_ltd
        Me.FormularioPai_ltd = FormularioPai_ltd
        Me.Formulario_ltd = Formulario_ltd
        Me.Controle_ltd = Controle_ltd
        Me.Altura_ltd = Altura_ltd
        Me.Largura_ltd = Largura_ltd
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property Usuario_ltd() As String
        Get
            Return Me._Usuario_ltd
        End Get
        Set(ByVal value As String)
            Me._Usuario_ltd = value
        End Set
    End Property

    Public Overridable Property FormularioPai_ltd() As String
        Get
            Return Me._FormularioPai_ltd
        End Get
        Set(ByVal value As String)
            Me._FormularioPai_ltd = value
        End Set
    End Property

    Public Overridable Property Formulario_ltd() As String
        Get
            Return Me._Formulario_ltd
        End Get
        Set(ByVal value As String)
            Me._Formulario_ltd = value
        End Set
    End Property

    Public Overridable Property Controle_ltd() As String
        Get
            Return Me._Controle_ltd
        End Get
        Set(ByVal value As String)
            Me._Controle_ltd = value
        End Set
    End Property

    Public Overridable Property Altura_ltd() As Int32
        Get
            Return Me._Altura_ltd
        End Get
        Set(ByVal value As Int32)
            Me._Altura_ltd = value
        End Set
    End Property

    Public Overridable Property Largura_ltd() As Int32
        Get
            Return Me._Largura_ltd
        End Get
        Set(ByVal value As Int32)
            Me._Largura_ltd = value
        End Set
    End Property

#End Region

#Region "Member Functions"
    ''' <summary>
    ''' The method is not Shared, so the Static local belongs to each instance. The first call on an
    ''' object creates the column-name object, and later calls on that object return the same one.
    ''' </summary>
    Public Function ColumnNames() As _LayoutTelaDesktop.LayoutTelaDesktopColumnNames
        Static _ColumnNames As _LayoutTelaDesktop.LayoutTelaDesktopColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LayoutTelaDesktop.LayoutTelaDesktopColumnNames
        End If
        Return _ColumnNames
    End Function

#End Region

End Class
