' Stores nine values in private backing fields behind Overridable properties, with no validation
' or computation. Only ParcelaInicial_cda and ParcelaFinal_cda are Nullable, so theirs are the
' only getters that can throw on an unset value. ColumnNames lazily builds and caches one helper
' object per instance, and the AutoDual attribute exposes the members to COM clients.
Option Strict On
Option Explicit On

Imports System
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CampanhaDescontoAliquotasInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' These fields are Private, so a subclass cannot reach them and sees them only through the
    ''' Overridable properties. As a result, nothing outside this class can test HasValue on the
    ''' Nullable pair.
    ''' </summary>
    Private _Num_cda As Integer
    Private _NumCd_cda As Integer
    Private _Tipo_cda As Integer
    Private _TipoObra_cda As Byte
    ''' <summary>
    ''' No ordering rule ties ParcelaInicial_cda to ParcelaFinal_cda here, so storing 12 as the
    ''' start and 3 as the end is accepted as is.
    ''' </summary>
    Private _ParcelaInicial_cda As Nullable(Of Short)
    Private _ParcelaFinal_cda As Nullable(Of Short)
    Private _PorcDesconto_cda As Double
    Private _TipoDesconto_cda As Byte
    Private _AteHabiteSe_cda As Boolean


    Public Sub New()
    End Sub
    ''' <summary>
    ''' Requires both Short bounds, so an instance built here always has both set and neither getter
    ''' throws. Me. selects the property over the parameter of the same name.
    ''' </summary>
    Public Sub New(ByVal Num_cda As Integer, ByVal NumCd_cda As Integer, ByVal Tipo_cda As Integer, ByVal TipoObra_cda As Byte, ByVal ParcelaInicial_cda As Short, ByVal ParcelaFinal_cda As Short, ByVal PorcDesconto_cda As Double, ByVal TipoDesconto_cda As Byte, ByVal AteHabiteSe_cda As Boolean)

        Me.Num_cda = Num_cda
        Me.NumCd_cda = NumCd_cda
        Me.Tipo_cda = Tipo_cda
        Me.TipoObra_cda = TipoObra_cda
        Me.ParcelaInicial_cda = ParcelaInicial_cda
        Me.ParcelaFinal_cda = ParcelaFinal_cda
        Me.PorcDesconto_cda = PorcDesconto_cda
        Me.TipoDesconto_cda = TipoDesconto_cda
        Me.AteHabiteSe_cda = AteHabiteSe_cda
    End Sub

    Public Overridable Property Num_cda() As Integer
        Get
            Return _Num_cda
        End Get
        Set(ByVal Value As Integer)
            Me._Num_cda = Value
        End Set
    End Property

    Public Overridable Property NumCd_cda() As Integer
        Get
            Return _NumCd_cda
        End Get
        Set(ByVal Value As Integer)
            Me._NumCd_cda = Value
        End Set
    End Property

    Public Overridable Property Tipo_cda() As Integer
        Get
            Return _Tipo_cda
        End Get
        Set(ByVal Value As Integer)
            Me._Tipo_cda = Value
        End Set
    End Property

    Public Overridable Property TipoObra_cda() As Byte
        Get
            Return _TipoObra_cda
        End Get
        Set(ByVal Value As Byte)
            Me._TipoObra_cda = Value
        End Set
    End Property

    Public Overridable Property ParcelaInicial_cda() As Short
        Get
            ' Throws InvalidOperationException while the field has no value, for example right
            ' after New CampanhaDescontoAliquotasInfo().
            Return _ParcelaInicial_cda.Value
        End Get
        Set(ByVal Value As Short)
            Me._ParcelaInicial_cda = Value
        End Set
    End Property

    Public Overridable Property ParcelaFinal_cda() As Short
        Get
            Return _ParcelaFinal_cda.Value
        End Get
        Set(ByVal Value As Short)
            Me._ParcelaFinal_cda = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored with no range check, so any Double, negative ones included, is kept as given.
    ''' </summary>
    Public Overridable Property PorcDesconto_cda() As Double
        Get
            Return _PorcDesconto_cda
        End Get
        Set(ByVal Value As Double)
            Me._PorcDesconto_cda = Value
        End Set
    End Property

    Public Overridable Property TipoDesconto_cda() As Byte
        Get
            Return _TipoDesconto_cda
        End Get
        Set(ByVal Value As Byte)
            Me._TipoDesconto_cda = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Boolean, so an unassigned value reads False and cannot be told apart from an explicit
    ''' False.
    ''' </summary>
    Public Overridable Property AteHabiteSe_cda() As Boolean
        Get
            Return _AteHabiteSe_cda
        End Get
        Set(ByVal Value As Boolean)
            Me._AteHabiteSe_cda = Value
        End Set
    End Property

    Private bdc As _CampanhaDescontoAliquotas.CampanhaDescontoAliquotasColumnNames

    ''' <summary>
    ''' Creates the column-names object once per instance on the first call and returns that cached
    ''' reference on every later call.
    ''' </summary>
    Public Function ColumnNames() As _CampanhaDescontoAliquotas.CampanhaDescontoAliquotasColumnNames
        If (bdc Is Nothing) Then
            bdc = New _CampanhaDescontoAliquotas.CampanhaDescontoAliquotasColumnNames
        End If
        Return bdc
    End Function

End Class
