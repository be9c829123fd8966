' Keeps ten values (one Integer, one DateTime and eight strings) in Protected fields behind
' Overridable properties, and lazily provides a column-names object. The full constructor fills
' every property through its setter, while the empty constructor leaves each value at its type
' default. Because no field is Nullable, an unset instance reads 0, DateTime.MinValue or Nothing
' and never throws. The setters only store their values; none of them derives one property from
' another.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._NovidadeVersaoValtevo
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual exposes a generated dual interface to COM clients; its layout depends on the public
''' members and their order.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NovidadeVersaoValtevoInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="NovidadeVersaoValtevoInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="NovidadeVersaoValtevoInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal NumTarefa_nva As Integer, ByVal DataNovidade_nva As DateTime, ByVal DescricaoNovidade_nva As String, ByVal LinkEventoNovidade_nva As String, ByVal LinkVirtUAUNovidade_nva As String, ByVal LinkVirtUAU_nva As String, ByVal LinkEAD_nva As String, ByVal FrmNovidade_nva As String, ByVal LinkNovidade_nva As String, ByVal LinkNovidadeLancada_nva As String)
        ' Values pass through the Overridable setters, so an override in a derived class runs
        ' during construction.
        Me.NumTarefa_nva = NumTarefa_nva
        Me.DataNovidade_nva = DataNovidade_nva
        Me.DescricaoNovidade_nva = DescricaoNovidade_nva
        Me.LinkEventoNovidade_nva = LinkEventoNovidade_nva
        Me.LinkVirtUAUNovidade_nva = LinkVirtUAUNovidade_nva
        Me.LinkVirtUAU_nva = LinkVirtUAU_nva
        Me.LinkEAD_nva = LinkEAD_nva
        Me.FrmNovidade_nva = FrmNovidade_nva
        Me.LinkNovidade_nva = LinkNovidade_nva
        Me.LinkNovidadeLancada_nva = LinkNovidadeLancada_nva
    End Sub

    ''' <summary>
    ''' Protected storage lets derived classes bypass the properties and touch the fields directly.
    ''' </summary>
    Protected _NumTarefa_nva As Integer

    ''' <summary>
    ''' Campo NumTarefa_nva.
    ''' </summary>
    Public Overridable Property NumTarefa_nva() As Integer
        Get
            Return _NumTarefa_nva
        End Get
        Set(ByVal value As Integer)
            _NumTarefa_nva = value
        End Set
    End Property


    ''' <summary>
    ''' An instance from New() reads DateTime.MinValue here. That is an ordinary DateTime, so code
    ''' that wants to treat it as "no date" has to test for it explicitly.
    ''' </summary>
    Protected _DataNovidade_nva As DateTime

    ''' <summary>
    ''' Campo DataNovidade_nva.
    ''' </summary>
    Public Overridable Property DataNovidade_nva() As DateTime
        Get
            Return _DataNovidade_nva
        End Get
        Set(ByVal value As DateTime)
            _DataNovidade_nva = value
        End Set
    End Property


    ''' <summary>
    ''' The description is kept exactly as assigned; nothing limits its length or content.
    ''' </summary>
    Protected _DescricaoNovidade_nva As String

    ''' <summary>
    ''' Campo DescricaoNovidade_nva.
    ''' </summary>
    Public Overridable Property DescricaoNovidade_nva() As String
        Get
            Return _DescricaoNovidade_nva
        End Get
        Set(ByVal value As String)
            _DescricaoNovidade_nva = value
        End Set
    End Property


    ''' <summary>
    ''' Each link field stores raw text; the setter does not validate or normalise it as an address.
    ''' </summary>
    Protected _LinkEventoNovidade_nva As String

    ''' <summary>
    ''' Campo LinkEventoNovidade_nva.
    ''' </summary>
    Public Overridable Property LinkEventoNovidade_nva() As String
        Get
            Return _LinkEventoNovidade_nva
        End Get
        Set(ByVal value As String)
            _LinkEventoNovidade_nva = value
        End Set
    End Property


    Protected _LinkVirtUAUNovidade_nva As String

    ''' <summary>
    ''' Campo LinkVirtUAUNovidade_nva.
    ''' </summary>
    Public Overridable Property LinkVirtUAUNovidade_nva() As String
        Get
            Return _LinkVirtUAUNovidade_nva
        End Get
        Set(ByVal value As String)
            _LinkVirtUAUNovidade_nva = value
        End Set
    End Property


    ''' <summary>
    ''' LinkVirtUAU_nva and LinkVirtUAUNovidade_nva are separate fields, and setting one leaves the
    ''' other untouched.
    ''' </summary>
    Protected _LinkVirtUAU_nva As String

    ''' <summary>
    ''' Campo LinkVirtUAU_nva.
    ''' </summary>
    Public Overridable Property LinkVirtUAU_nva() As String
        Get
            Return _LinkVirtUAU_nva
        End Get
        Set(ByVal value As String)
            _LinkVirtUAU_nva = value
        End Set
    End Property


    Protected _LinkEAD_nva As String

    ''' <summary>
    ''' Campo LinkEAD_nva.
    ''' </summary>
    Public Overridable Property LinkEAD_nva() As String
        Get
            Return _LinkEAD_nva
        End Get
        Set(ByVal value As String)
            _LinkEAD_nva = value
        End Set
    End Property


    ''' <summary>
    ''' FrmNovidade_nva is plain text with no check against any existing form name.
    ''' </summary>
    Protected _FrmNovidade_nva As String

    ''' <summary>
    ''' Campo FrmNovidade_nva.
    ''' </summary>
    Public Overridable Property FrmNovidade_nva() As String
        Get
            Return _FrmNovidade_nva
        End Get
        Set(ByVal value As String)
            _FrmNovidade_nva = value
        End Set
    End Property


    ''' <summary>
    ''' Changing LinkNovidade_nva later does not update LinkNovidadeLancada_nva.
    ''' </summary>
    Protected _LinkNovidade_nva As String

    ''' <summary>
    ''' Campo LinkNovidade_nva.
    ''' </summary>
    Public Overridable Property LinkNovidade_nva() As String
        Get
            Return _LinkNovidade_nva
        End Get
        Set(ByVal value As String)
            _LinkNovidade_nva = value
        End Set
    End Property


    Protected _LinkNovidadeLancada_nva As String

    ''' <summary>
    ''' Campo LinkNovidadeLancada_nva. - CONCATENA LINK NOVIDADE + ID DA TAREFA
    ''' </summary>
    Public Overridable Property LinkNovidadeLancada_nva() As String
        Get
            ' The getter returns only what was last assigned. No combining of LinkNovidade_nva
            ' with NumTarefa_nva happens in this property.
            Return _LinkNovidadeLancada_nva
        End Get
        Set(ByVal value As String)
            ' The incoming string is stored unchanged. If NumTarefa_nva changes afterwards, this
            ' value does not follow it.
            _LinkNovidadeLancada_nva = value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache for the column-names object; it is Nothing until requested.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccu As NovidadeVersaoValtevoColumnNames

    Public Function ColumnNames() As NovidadeVersaoValtevoColumnNames
        ' On the first call the object is created, and later calls return that same instance.
        If ccu Is Nothing Then
            ccu = New NovidadeVersaoValtevoColumnNames
        End If
        Return ccu
    End Function
End Class
