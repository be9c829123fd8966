' Carries six values for one record in private fields behind Overridable properties: two integers,
' two strings, a DateTime and a Byte. The full constructor sets each one through its property.
' Nothing is nullable, so every getter returns its default when unset. ColumnNames lazily creates
' one _Relacionamento.RelacionamentoColumnNames object per instance and reuses it.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelacionamentoInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelacionamentoInfo
    Inherits Info


#Region " Attributes "
    Private _Num_rlc As Int32

    Private _Descr_rlc As String

    ''' <summary>
    ''' Plain Int32; nothing here restricts its sign or units, so negative values are stored as
    ''' given.
    ''' </summary>
    Private _Tempo_rlc As Int32

    Private _UsrCad_rlc As String

    ''' <summary>
    ''' Reads as DateTime.MinValue until assigned, because DateTime is a value type.
    ''' </summary>
    Private _DataCad_rlc As DateTime

    ''' <summary>
    ''' Byte, so only 0 to 255 can be stored; it starts at 0.
    ''' </summary>
    Private _AtInat_rlc As Byte

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves _Descr_rlc and _UsrCad_rlc at Nothing; callers concatenating them should expect that.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Calls the Overridable setters in parameter order, so subclass overrides take part in
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Num_rlc As Int32, ByVal Descr_rlc As String, ByVal Tempo_rlc As Int32, ByVal UsrCad_rlc As String, ByVal DataCad_rlc As DateTime, ByVal AtInat_rlc As Byte)
        Me.Num_rlc = Num_rlc
        Me.Descr_rlc = Descr_rlc
        Me.Tempo_rlc = Tempo_rlc
        Me.UsrCad_rlc = UsrCad_rlc
        Me.DataCad_rlc = DataCad_rlc
        Me.AtInat_rlc = AtInat_rlc
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property Num_rlc() As Int32
        Get
            Return Me._Num_rlc
        End Get
        Set(ByVal Value As Int32)
            Me._Num_rlc = Value
        End Set
    End Property

    Public Overridable Property Descr_rlc() As String
        Get
            Return Me._Descr_rlc
        End Get
        Set(ByVal Value As String)
            Me._Descr_rlc = Value
        End Set
    End Property

    Public Overridable Property Tempo_rlc() As Int32
        Get
            Return Me._Tempo_rlc
        End Get
        Set(ByVal Value As Int32)
            Me._Tempo_rlc = Value
        End Set
    End Property

    Public Overridable Property UsrCad_rlc() As String
        Get
            Return Me._UsrCad_rlc
        End Get
        Set(ByVal Value As String)
            Me._UsrCad_rlc = Value
        End Set
    End Property

    Public Overridable Property DataCad_rlc() As DateTime
        Get
            Return Me._DataCad_rlc
        End Get
        Set(ByVal Value As DateTime)
            Me._DataCad_rlc = Value
        End Set
    End Property

    Public Overridable Property AtInat_rlc() As Byte
        Get
            Return Me._AtInat_rlc
        End Get
        Set(ByVal Value As Byte)
            Me._AtInat_rlc = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; cached after the first ColumnNames call.
    ''' </summary>
    Dim cna As _Relacionamento.RelacionamentoColumnNames

    Public Function ColumnNames() As _Relacionamento.RelacionamentoColumnNames
        ' Creates the object only when none is cached yet; every later call returns the cached
        ' one.
        If cna Is Nothing Then
            cna = New _Relacionamento.RelacionamentoColumnNames()
        End If

        Return cna
    End Function
#End Region

End Class
