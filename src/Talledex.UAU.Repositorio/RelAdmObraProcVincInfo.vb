' Carries nine values for one record in Protected fields behind Overridable properties. The first
' seven mirror the shape used for _RelProc data, and two more hold a linked process number and
' instalment. Values come either from the full constructor, which calls every setter in order, or
' from individual assignments after New(). No field is nullable, so reading a property never
' throws, and unset numbers read as 0. ColumnNames lazily creates and caches one
' _RelAdmObraProcVinc.RelAdmObraProcVincColumnNames object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelAdmObraProcVincInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelAdmObraProcVincInfo
    Inherits Info


#Region " Attributes "
    ''' <summary>
    ''' Protected, so a derived class can set it directly and skip the Overridable setter entirely.
    ''' </summary>
    Protected _Empresa_RelProcVinc As Int16

    ''' <summary>
    ''' String fields default to Nothing and are stored unchanged, with no trimming or length check.
    ''' </summary>
    Protected _ObraProc_RelProcVinc As String

    Protected _NumProc_RelProcVinc As Int32

    ''' <summary>
    ''' Int16, limited to -32,768 to 32,767; the two Int32 process numbers above and below take far
    ''' larger values.
    ''' </summary>
    Protected _NumParc_RelProcVinc As Int16

    Protected _NumNfe_RelProcVinc As Int32

    Protected _ObraRelAdm_RelProcVinc As String

    Protected _NumRelAdm_RelProcVinc As Int32

    ''' <summary>
    ''' Its suffix is _ProcParVinc rather than _RelProcVinc like the fields above; code that builds
    ''' member names from the suffix must treat these last two separately.
    ''' </summary>
    Protected _NumProcVinc_ProcParVinc As Int32

    ''' <summary>
    ''' Int16 again, so it shares the -32,768 to 32,767 limit of _NumParc_RelProcVinc.
    ''' </summary>
    Protected _NumParcProcVinc_ProcParVinc As Int16

#End Region


#Region " Constructors "

    ''' <summary>
    ''' With no arguments, all nine fields keep their defaults: 0 for the integers and Nothing for
    ''' the two strings.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Passes each argument through its Overridable property, so a subclass overriding a setter can
    ''' transform or reject values during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_RelProcVinc As Int16, ByVal ObraProc_RelProcVinc As String, ByVal NumProc_RelProcVinc As Int32, ByVal NumParc_RelProcVinc As Int16, ByVal NumNfe_RelProcVinc As Int32, ByVal ObraRelAdm_RelProcVinc As String, ByVal NumRelAdm_RelProcVinc As Int32, ByVal NumProcVinc_ProcParVinc As Int32, ByVal NumParcProcVinc_ProcParVinc As Int16)
        Me.Empresa_RelProcVinc = Empresa_RelProcVinc
        Me.ObraProc_RelProcVinc = ObraProc_RelProcVinc
        Me.NumProc_RelProcVinc = NumProc_RelProcVinc
        Me.NumParc_RelProcVinc = NumParc_RelProcVinc
        Me.NumNfe_RelProcVinc = NumNfe_RelProcVinc
        Me.ObraRelAdm_RelProcVinc = ObraRelAdm_RelProcVinc
        Me.NumRelAdm_RelProcVinc = NumRelAdm_RelProcVinc
        Me.NumProcVinc_ProcParVinc = NumProcVinc_ProcParVinc
        Me.NumParcProcVinc_ProcParVinc = NumParcProcVinc_ProcParVinc
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property Empresa_RelProcVinc() As Int16
        Get
            Return Me._Empresa_RelProcVinc
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property ObraProc_RelProcVinc() As String
        Get
            Return Me._ObraProc_RelProcVinc
        End Get
        Set(ByVal Value As String)
            Me._ObraProc_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property NumProc_RelProcVinc() As Int32
        Get
            Return Me._NumProc_RelProcVinc
        End Get
        Set(ByVal Value As Int32)
            Me._NumProc_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property NumParc_RelProcVinc() As Int16
        Get
            Return Me._NumParc_RelProcVinc
        End Get
        Set(ByVal Value As Int16)
            Me._NumParc_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property NumNfe_RelProcVinc() As Int32
        Get
            Return Me._NumNfe_RelProcVinc
        End Get
        Set(ByVal Value As Int32)
            Me._NumNfe_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property ObraRelAdm_RelProcVinc() As String
        Get
            Return Me._ObraRelAdm_RelProcVinc
        End Get
        Set(ByVal Value As String)
            Me._ObraRelAdm_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property NumRelAdm_RelProcVinc() As Int32
        Get
            Return Me._NumRelAdm_RelProcVinc
        End Get
        Set(ByVal Value As Int32)
            Me._NumRelAdm_RelProcVinc = Value
        End Set
    End Property

    Public Overridable Property NumProcVinc_ProcParVinc() As Int32
        Get
            Return Me._NumProcVinc_ProcParVinc
        End Get
        Set(ByVal Value As Int32)
            Me._NumProcVinc_ProcParVinc = Value
        End Set
    End Property

    Public Overridable Property NumParcProcVinc_ProcParVinc() As Int16
        Get
            Return Me._NumParcProcVinc_ProcParVinc
        End Get
        Set(ByVal Value As Int16)
            Me._NumParcProcVinc_ProcParVinc = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; remains Nothing until ColumnNames is first called.
    ''' </summary>
    Dim cnc As _RelAdmObraProcVinc.RelAdmObraProcVincColumnNames

    Public Function ColumnNames() As _RelAdmObraProcVinc.RelAdmObraProcVincColumnNames
        ' Builds the object on the first call and returns that same object on every call after it.
        If cnc Is Nothing Then
            cnc = New _RelAdmObraProcVinc.RelAdmObraProcVincColumnNames()
        End If

        Return cnc
    End Function
#End Region

End Class
