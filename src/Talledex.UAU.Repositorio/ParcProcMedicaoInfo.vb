' Carries thirteen values named after ParcProcMedicao columns as overridable properties. They are
' filled one at a time after the empty constructor, or all at once by the full one. The dates,
' amounts, Status_proc and Tipo_proc sit in nullable fields, so each has no value until assigned,
' while the Short, Integer and String fields start at zero or Nothing. ColumnNames hands back one
' _ParcProcMedicao.ParcProcMedicaoColumnNames object kept for the life of the instance.
Imports Talledex.UAU.Repositorio.Classes_Vendas
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ParcProcMedicaoInfo
    Inherits Info

#Region "Construtores"

    ''' <summary>
    ''' Leaves every nullable field empty, so reading a date, amount, status or type before
    ''' assigning it throws.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Assigns all thirteen properties through their setters, so every getter works afterwards.
    ''' Because the setters are Overridable, a subclass override already runs during construction.
    ''' </summary>
    Public Sub New( _
            ByVal Empresa_Proc As Short, _
            ByVal Contrato_Proc As Integer, _
            ByVal CodMed_Proc As Integer, _
            ByVal Num_Proc As Integer, _
            ByVal NumParc_Proc As Short, _
            ByVal DtVencParc_Proc As DateTime, _
            ByVal DtPagParc_Proc As DateTime, _
            ByVal ChqNome_Proc As String, _
            ByVal ValorParc_Proc As Double, _
            ByVal AcrescParc_Proc As Double, _
            ByVal DescParc_Proc As Double, _
            ByVal Status_proc As Byte, _
            ByVal Tipo_proc As Byte)

        Me.Empresa_Proc = Empresa_Proc
        Me.Contrato_Proc = Contrato_Proc
        Me.CodMed_Proc = CodMed_Proc
        Me.Num_Proc = Num_Proc
        Me.NumParc_Proc = NumParc_Proc
        Me.DtVencParc_Proc = DtVencParc_Proc
        Me.DtPagParc_Proc = DtPagParc_Proc
        Me.ChqNome_Proc = ChqNome_Proc
        Me.ValorParc_Proc = ValorParc_Proc
        Me.AcrescParc_Proc = AcrescParc_Proc
        Me.DescParc_Proc = DescParc_Proc
        Me.Status_proc = Status_proc
        Me.Tipo_proc = Tipo_proc

    End Sub

#End Region

#Region "Propriedades e atributos"

    ''' <summary>
    ''' Non-nullable, so it reads 0 until set. The same goes for Contrato_Proc, CodMed_Proc,
    ''' Num_Proc and NumParc_Proc.
    ''' </summary>
    Private _Empresa_Proc As Short
    Public Overridable Property Empresa_Proc() As Short
        Get
            Return _Empresa_Proc
        End Get
        Set(ByVal Value As Short)
            _Empresa_Proc = Value
        End Set
    End Property

    Private _Contrato_Proc As Integer
    Public Overridable Property Contrato_Proc() As Integer
        Get
            Return _Contrato_Proc
        End Get
        Set(ByVal Value As Integer)
            _Contrato_Proc = Value
        End Set
    End Property

    Private _CodMed_Proc As Integer
    Public Overridable Property CodMed_Proc() As Integer
        Get
            Return _CodMed_Proc
        End Get
        Set(ByVal Value As Integer)
            _CodMed_Proc = Value
        End Set
    End Property

    Private _Num_Proc As Integer
    Public Overridable Property Num_Proc() As Integer
        Get
            Return _Num_Proc
        End Get
        Set(ByVal Value As Integer)
            _Num_Proc = Value
        End Set
    End Property

    Private _NumParc_Proc As Short
    Public Overridable Property NumParc_Proc() As Short
        Get
            Return _NumParc_Proc
        End Get
        Set(ByVal Value As Short)
            _NumParc_Proc = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns .Value of the nullable field, so reading DtVencParc_Proc before any
    ''' assignment throws InvalidOperationException. The same holds for DtPagParc_Proc,
    ''' ValorParc_Proc, AcrescParc_Proc, DescParc_Proc, Status_proc and Tipo_proc.
    ''' </summary>
    Private _DtVencParc_Proc As DateTime?
    Public Overridable Property DtVencParc_Proc() As DateTime
        Get
            Return _DtVencParc_Proc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtVencParc_Proc = Value
        End Set
    End Property

    Private _DtPagParc_Proc As DateTime?
    Public Overridable Property DtPagParc_Proc() As DateTime
        Get
            Return _DtPagParc_Proc.Value
        End Get
        Set(ByVal Value As DateTime)
            _DtPagParc_Proc = Value
        End Set
    End Property

    ''' <summary>
    ''' A plain String, so it reads Nothing until set instead of throwing.
    ''' </summary>
    Private _ChqNome_Proc As String
    Public Overridable Property ChqNome_Proc() As String
        Get
            Return _ChqNome_Proc
        End Get
        Set(ByVal Value As String)
            _ChqNome_Proc = Value
        End Set
    End Property

    Private _ValorParc_Proc As Double?
    Public Overridable Property ValorParc_Proc() As Double
        Get
            Return _ValorParc_Proc.Value
        End Get
        Set(ByVal Value As Double)
            _ValorParc_Proc = Value
        End Set
    End Property

    Private _AcrescParc_Proc As Double?
    Public Overridable Property AcrescParc_Proc() As Double
        Get
            Return _AcrescParc_Proc.Value
        End Get
        Set(ByVal Value As Double)
            _AcrescParc_Proc = Value
        End Set
    End Property

    Private _DescParc_Proc As Double?
    Public Overridable Property DescParc_Proc() As Double
        Get
            Return _DescParc_Proc.Value
        End Get
        Set(ByVal Value As Double)
            _DescParc_Proc = Value
        End Set
    End Property

    Private _Status_proc As Byte?
    Public Overridable Property Status_proc() As Byte
        Get
            Return _Status_proc.Value
        End Get
        Set(ByVal Value As Byte)
            _Status_proc = Value
        End Set
    End Property

    Private _Tipo_proc As Byte?
    Public Overridable Property Tipo_proc() As Byte
        Get
            Return _Tipo_proc.Value
        End Get
        Set(ByVal Value As Byte)
            _Tipo_proc = Value
        End Set
    End Property

#End Region

#Region "CampoNome"

    ''' <summary>
    ''' Shadows the Info member of the same name, so a call through a variable typed Info reaches
    ''' the base version, not this one.
    ''' </summary>
    Public Shadows Function ColumnNames() As _ParcProcMedicao.ParcProcMedicaoColumnNames
        ' A Static local in an instance method lives per object. The first call on each instance
        ' creates the column-name object, and later calls return that same object.
        Static cvi As _ParcProcMedicao.ParcProcMedicaoColumnNames
        If cvi Is Nothing Then
            cvi = New _ParcProcMedicao.ParcProcMedicaoColumnNames()

        End If
        Return cvi
    End Function

#End Region

End Class
