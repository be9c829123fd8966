''' <summary>
''' Pairs one string with one integer on a COM-visible Info subclass, which is exposed to COM
''' through an automatically generated dual interface. Both constructors and the two overridable
''' properties write the same private fields. ColumnNames builds the column-names object on first
''' use and caches it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class CombEquipamentoInfo
    Inherits Talledex.UAU.DAL.Info

    Private _CodTComb_Cequ As String

    Private _NumPatEqu_Cequ As Integer

    Private _ColumnNames As Talledex.UAU.Repositorio._CombEquipamento.CombEquipamentoColumnNames
    Sub New()

    End Sub
    ''' <summary>
    ''' Sets the values through the properties, so an overriding setter in a subclass takes part in
    ''' construction.
    ''' </summary>
    Sub New(ByVal CodTComb_Cequ As String, ByVal NumPatEqu_Cequ As Integer)
        Me.CodTComb_Cequ = CodTComb_Cequ
        Me.NumPatEqu_Cequ = NumPatEqu_Cequ
    End Sub

    Public Overridable Property CodTComb_Cequ As String
        Get
            Return Me._CodTComb_Cequ
        End Get
        Set(ByVal Value As String)
            Me._CodTComb_Cequ = Value
        End Set
    End Property

    Public Overridable Property NumPatEqu_Cequ As Integer
        Get
            Return Me._NumPatEqu_Cequ
        End Get
        Set(ByVal Value As Integer)
            Me._NumPatEqu_Cequ = Value
        End Set
    End Property

    Public Function ColumnNames() As Talledex.UAU.Repositorio._CombEquipamento.CombEquipamentoColumnNames
        If (Me._ColumnNames Is Nothing) Then
            Me._ColumnNames = New Talledex.UAU.Repositorio._CombEquipamento.CombEquipamentoColumnNames
        End If
        Return Me._ColumnNames
    End Function


End Class
