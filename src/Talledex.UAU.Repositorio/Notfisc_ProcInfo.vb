' Holds six typed values behind Overridable properties and hands out a column-names object that is
' created on first request and then reused. Values arrive either one by one after the empty
' constructor or all together through the full constructor, which assigns them through the
' setters. None of the backing fields is Nullable, so every getter returns a default when unset
' (0, 0.0 or Nothing) rather than throwing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Notfisc_Proc
Imports System.Runtime.InteropServices

''' <summary>
''' The AutoDual class interface is generated from the public members in declared order, so changes
''' to those members change the interface COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Notfisc_ProcInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="Notfisc_ProcInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="Notfisc_ProcInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Empresa_proc As Short, ByVal Num_Proc As Integer, ByVal NumParc_Proc As Short, ByVal Obra_Proc As String, ByVal NumNfe_Proc As Integer, ByVal PorcentParcela_proc As Double)
        ' Assigning through the Overridable properties means derived setter overrides run during
        ' construction.
        Me.Empresa_proc = Empresa_proc
        Me.Num_Proc = Num_Proc
        Me.NumParc_Proc = NumParc_Proc
        Me.Obra_Proc = Obra_Proc
        Me.NumNfe_Proc = NumNfe_Proc
        Me.PorcentParcela_proc = PorcentParcela_proc
    End Sub

    ''' <summary>
    ''' Protected fields let derived classes work with the storage without going through the
    ''' properties.
    ''' </summary>
    Protected _Empresa_proc As Short

    ''' <summary>
    ''' Campo Empresa_proc.
    ''' </summary>
    Public Overridable Property Empresa_proc() As Short
        Get
            Return _Empresa_proc
        End Get
        Set(ByVal value As Short)
            _Empresa_proc = value
        End Set
    End Property


    Protected _Num_Proc As Integer

    ''' <summary>
    ''' Campo Num_Proc.
    ''' </summary>
    Public Overridable Property Num_Proc() As Integer
        Get
            Return _Num_Proc
        End Get
        Set(ByVal value As Integer)
            _Num_Proc = value
        End Set
    End Property


    ''' <summary>
    ''' NumParc_Proc is a Short, so values must fit in -32768 to 32767.
    ''' </summary>
    Protected _NumParc_Proc As Short

    ''' <summary>
    ''' Campo NumParc_Proc.
    ''' </summary>
    Public Overridable Property NumParc_Proc() As Short
        Get
            Return _NumParc_Proc
        End Get
        Set(ByVal value As Short)
            _NumParc_Proc = value
        End Set
    End Property


    Protected _Obra_Proc As String

    ''' <summary>
    ''' Campo Obra_Proc.
    ''' </summary>
    Public Overridable Property Obra_Proc() As String
        Get
            Return _Obra_Proc
        End Get
        Set(ByVal value As String)
            _Obra_Proc = value
        End Set
    End Property


    Protected _NumNfe_Proc As Integer

    ''' <summary>
    ''' Campo NumNfe_Proc.
    ''' </summary>
    Public Overridable Property NumNfe_Proc() As Integer
        Get
            Return _NumNfe_Proc
        End Get
        Set(ByVal value As Integer)
            _NumNfe_Proc = value
        End Set
    End Property


    ''' <summary>
    ''' No range is enforced: any Double, including negative values, is stored exactly as passed.
    ''' </summary>
    Protected _PorcentParcela_proc As Double

    ''' <summary>
    ''' Campo PorcentParcela_proc.
    ''' </summary>
    Public Overridable Property PorcentParcela_proc() As Double
        Get
            Return _PorcentParcela_proc
        End Get
        Set(ByVal value As Double)
            _PorcentParcela_proc = value
        End Set
    End Property


    ''' <summary>
    ''' Holds the column-names object for this instance; it is Nothing until ColumnNames first runs.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccr As Notfisc_ProcColumnNames

    Public Function ColumnNames() As Notfisc_ProcColumnNames
        ' This is created only on the first call, so repeated calls return one shared object.
        If ccr Is Nothing Then
            ccr = New Notfisc_ProcColumnNames
        End If
        Return ccr
    End Function
End Class
