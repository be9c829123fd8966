' Carries fourteen values as overridable properties over private fields, plus a column-name object
' built once per instance on first request. Callers either pass every value to the full
' constructor or create an empty instance and assign properties one by one. Four numeric values
' sit in nullable fields, so they hold nothing until assigned, and reading one of them before that
' raises an error. The other ten simply return their type's default: 0, Nothing or
' DateTime.MinValue.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SiPend table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SiPendInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_si As Short
    Private _Obra_si As String
    Private _Ins_si As String
    Private _Comp_si As String
    Private _Item_si As String
    Private _Qdade_si As Double
    Private _Preco_si As Double
    Private _PlMes_si As DateTime
    Private _Contrato_si As Int32
    Private _Prod_si As Int32
    ''' <summary>
    ''' This and the next three fields are nullable, so each stays empty after the parameterless
    ''' constructor until its property is assigned.
    ''' </summary>
    Private _Porc_si As Double?
    Private _PorcDesembolso_si As Double?
    Private _CoefPL_si As Double?
    Private _PrecoPL_si As Double?
    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, then keeps the one instance that call
    ''' created for this object.
    ''' </summary>
    Private _columnNames As _SiPend.SiPendColumnNames
    ''' <summary>
    ''' Leaves every field at its default: 0 for numbers, Nothing for strings, DateTime.MinValue for
    ''' PlMes_si, and no value at all for the four nullable fields.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Takes plain Doubles for the four nullable values, so an object built here always has all
    ''' four set and their getters cannot fail.
    ''' </summary>
    Public Sub New(ByVal Empresa_si As Short, ByVal Obra_si As String, ByVal Ins_si As String, ByVal Comp_si As String, ByVal Item_si As String, ByVal Qdade_si As Double, ByVal Preco_si As Double, ByVal PlMes_si As DateTime, ByVal Contrato_si As Int32, ByVal Prod_si As Int32, ByVal Porc_si As Double, ByVal PorcDesembolso_si As Double, ByVal CoefPL_si As Double, ByVal PrecoPL_si As Double)

      ' Assigns through the Overridable properties rather than the fields, so a derived class that
      ' overrides a setter sees these calls during construction.
      Me.Empresa_si = Empresa_si
      Me.Obra_si = Obra_si
      Me.Ins_si = Ins_si
      Me.Comp_si = Comp_si
      Me.Item_si = Item_si
      Me.Qdade_si = Qdade_si
      Me.Preco_si = Preco_si
      Me.PlMes_si = PlMes_si
      Me.Contrato_si = Contrato_si
      Me.Prod_si = Prod_si
      Me.Porc_si = Porc_si
      Me.PorcDesembolso_si = PorcDesembolso_si
      Me.CoefPL_si = CoefPL_si
      Me.PrecoPL_si = PrecoPL_si
    End Sub


    Public Overridable Property Empresa_si() As Short
      Get
        Return Me._Empresa_si
      End Get
      Set(ByVal value As Short)
        Me._Empresa_si = value
      End Set
    End Property

    Public Overridable Property Obra_si() As String
      Get
        Return Me._Obra_si
      End Get
      Set(ByVal value As String)
        Me._Obra_si = value
      End Set
    End Property

    Public Overridable Property Ins_si() As String
      Get
        Return Me._Ins_si
      End Get
      Set(ByVal value As String)
        Me._Ins_si = value
      End Set
    End Property

    Public Overridable Property Comp_si() As String
      Get
        Return Me._Comp_si
      End Get
      Set(ByVal value As String)
        Me._Comp_si = value
      End Set
    End Property

    Public Overridable Property Item_si() As String
      Get
        Return Me._Item_si
      End Get
      Set(ByVal value As String)
        Me._Item_si = value
      End Set
    End Property

    Public Overridable Property Qdade_si() As Double
      Get
        Return Me._Qdade_si
      End Get
      Set(ByVal value As Double)
        Me._Qdade_si = value
      End Set
    End Property

    Public Overridable Property Preco_si() As Double
      Get
        Return Me._Preco_si
      End Get
      Set(ByVal value As Double)
        Me._Preco_si = value
      End Set
    End Property

    Public Overridable Property PlMes_si() As DateTime
      Get
        Return Me._PlMes_si
      End Get
      Set(ByVal value As DateTime)
        Me._PlMes_si = value
      End Set
    End Property

    Public Overridable Property Contrato_si() As Int32
      Get
        Return Me._Contrato_si
      End Get
      Set(ByVal value As Int32)
        Me._Contrato_si = value
      End Set
    End Property

    Public Overridable Property Prod_si() As Int32
      Get
        Return Me._Prod_si
      End Get
      Set(ByVal value As Int32)
        Me._Prod_si = value
      End Set
    End Property

    Public Overridable Property Porc_si() As Double
      Get
        ' Nullable.Value throws InvalidOperationException when the field is empty, for example on
        ' an object from the parameterless constructor whose Porc_si was never set.
        Return Me._Porc_si.Value
      End Get
      Set(ByVal value As Double)
        ' The Double widens to Double? with HasValue True, so after Porc_si = 0.5 the getter
        ' returns 0.5 and can no longer throw.
        Me._Porc_si = value
      End Set
    End Property

    Public Overridable Property PorcDesembolso_si() As Double
      Get
        ' Same unwrap as Porc_si: throws while empty, otherwise returns the stored Double.
        Return Me._PorcDesembolso_si.Value
      End Get
      Set(ByVal value As Double)
        Me._PorcDesembolso_si = value
      End Set
    End Property

    Public Overridable Property CoefPL_si() As Double
      Get
        Return Me._CoefPL_si.Value
      End Get
      Set(ByVal value As Double)
        Me._CoefPL_si = value
      End Set
    End Property

    Public Overridable Property PrecoPL_si() As Double
      Get
        Return Me._PrecoPL_si.Value
      End Get
      Set(ByVal value As Double)
        Me._PrecoPL_si = value
      End Set
    End Property


    Public Function ColumnNames() As _SiPend.SiPendColumnNames
      ' Creates the object on the first call only; later calls return that same instance, so every
      ' caller on this object shares it.
      If _columnNames Is Nothing Then _columnNames = New _SiPend.SiPendColumnNames
      Return _columnNames
    End Function
End Class
