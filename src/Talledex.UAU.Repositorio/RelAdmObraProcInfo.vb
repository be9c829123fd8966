' Carries seven values, two strings and five integers, in private fields behind Overridable
' properties. The fields can be filled one at a time or together through the full constructor,
' which calls each setter. None of the fields is nullable, so every property can be read right
' after New(), giving 0 for numbers and Nothing for strings. ColumnNames returns one lazily
' created _RelAdmObraProc.RelAdmObraProcColumnNames object per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelAdmObraProcInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelAdmObraProcInfo
    Inherits Info


#Region " Attributes "
    ''' <summary>
    ''' Int16 fits only -32,768 to 32,767, so a value such as 40,000 must not be passed here,
    ''' although it would fit in the Int32 fields.
    ''' </summary>
    Private _Empresa_RelProc As Int16

    ''' <summary>
    ''' Stored as given; Nothing is kept as Nothing rather than replaced by an empty string.
    ''' </summary>
    Private _ObraProc_RelProc As String

    Private _NumProc_RelProc As Int32

    ''' <summary>
    ''' Also Int16, with the same -32,768 to 32,767 range as _Empresa_RelProc.
    ''' </summary>
    Private _NumParc_RelProc As Int16

    Private _NumNfe_RelProc As Int32

    Private _ObraRelAdm_RelProc As String

    Private _NumRelAdm_RelProc As Int32

#End Region


#Region " Constructors "

    ''' <summary>
    ''' All seven fields keep their defaults, so an object built this way reports zeros and Nothing
    ''' until its setters run.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties in parameter order, so overridden setters in a
    ''' subclass see each value as it is set.
    ''' </summary>
    Public Sub New(ByVal Empresa_RelProc As Int16, ByVal ObraProc_RelProc As String, ByVal NumProc_RelProc As Int32, ByVal NumParc_RelProc As Int16, ByVal NumNfe_RelProc As Int32, ByVal ObraRelAdm_RelProc As String, ByVal NumRelAdm_RelProc As Int32)
        Me.Empresa_RelProc = Empresa_RelProc
        Me.ObraProc_RelProc = ObraProc_RelProc
        Me.NumProc_RelProc = NumProc_RelProc
        Me.NumParc_RelProc = NumParc_RelProc
        Me.NumNfe_RelProc = NumNfe_RelProc
        Me.ObraRelAdm_RelProc = ObraRelAdm_RelProc
        Me.NumRelAdm_RelProc = NumRelAdm_RelProc
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property Empresa_RelProc() As Int16
        Get
            Return Me._Empresa_RelProc
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_RelProc = Value
        End Set
    End Property

    Public Overridable Property ObraProc_RelProc() As String
        Get
            Return Me._ObraProc_RelProc
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_RelProc = Value
        End Set
    End Property

    Public Overridable Property NumProc_RelProc() As Int32
        Get
            Return Me._NumProc_RelProc
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_RelProc = Value
        End Set
    End Property

    Public Overridable Property NumParc_RelProc() As Int16
        Get
            Return Me._NumParc_RelProc
        End Get
        Set(ByVal Value As Int16)
            Me._NumParc_RelProc = Value
        End Set
    End Property

    Public Overridable Property NumNfe_RelProc() As Int32
        Get
            Return Me._NumNfe_RelProc
        End Get
        Set(ByVal Value As Int32)
            Me._NumNfe_RelProc = Value
        End Set
    End Property

    Public Overridable Property ObraRelAdm_RelProc() As String
        Get
            Return Me._ObraRelAdm_RelProc
        End Get
        Set(ByVal Value As String)
            Me._ObraRelAdm_RelProc = Value
        End Set
    End Property

    Public Overridable Property NumRelAdm_RelProc() As Int32
        Get
            Return Me._NumRelAdm_RelProc
        End Get
        Set(ByVal Value As Int32)
            Me._NumRelAdm_RelProc = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Class-level Dim, therefore Private; Nothing until the first ColumnNames call.
    ''' </summary>
    Dim cnb As _RelAdmObraProc.RelAdmObraProcColumnNames

    Public Function ColumnNames() As _RelAdmObraProc.RelAdmObraProcColumnNames
        ' Created once per instance on demand, then the same object is returned on every later
        ' call.
        If cnb Is Nothing Then
            cnb = New _RelAdmObraProc.RelAdmObraProcColumnNames()
        End If

        Return cnb
    End Function
#End Region

End Class
