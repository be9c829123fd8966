' Carries seventeen values as overridable properties over private fields, plus a column-name
' object created per instance the first time it is asked for. Either the full constructor sets
' every value at once, or an empty instance is filled by assigning properties. No field is
' nullable, so every getter returns whatever is stored and never throws; an unset value reads as
' 0, Nothing or DateTime.MinValue. Each property is independent: setting one never changes
' another.
Option Explicit On
Option Infer On

''' <summary>
''' The object repreentation of the SiSaida table.
''' </summary>

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SiSaidaInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_sisai As Int32
    ''' <summary>
    ''' Short limits this value to -32768 through 32767; the constructor and the setter both take
    ''' Short, so a wider value must be converted by the caller first.
    ''' </summary>
    Private _Empresa_sisai As Short
    Private _Obra_sisai As String
    Private _NumSai_sisai As Int32
    Private _NumProc_sisai As Int32
    Private _InsumoProc_sisai As String
    Private _Item_sisai As String
    Private _Prod_sisai As Int32
    Private _Contrato_sisai As Int32
    Private _Comp_sisai As String
    Private _InsumoPL_sisai As String
    ''' <summary>
    ''' Left at DateTime.MinValue when only the parameterless constructor runs, because this field
    ''' cannot be empty.
    ''' </summary>
    Private _PLMes_sisai As DateTime
    Private _QtdeSaida_sisai As Double
    Private _Qtde_sisai As Double
    Private _Preco_sisai As Double
    ''' <summary>
    ''' Stored as given; nothing in this class computes it from Qtde_sisai and Preco_sisai, so with
    ''' Qtde 2 and Preco 10 it still holds whatever Total was last assigned, not necessarily 20.
    ''' </summary>
    Private _Total_sisai As Double
    ''' <summary>
    ''' Likewise kept exactly as supplied, with no link to any other field.
    ''' </summary>
    Private _ValDiferenca_sisai As Double
    ''' <summary>
    ''' Nothing until ColumnNames first runs, then the single instance that call built.
    ''' </summary>
    Private _columnNames As _SiSaida.SiSaidaColumnNames
    ''' <summary>
    ''' All fields keep their type defaults here: 0 for numbers, Nothing for strings and
    ''' DateTime.MinValue for the date.
    ''' </summary>
    Public Sub New()
      ' Intentionally empty
    End Sub


    ''' <summary>
    ''' Every parameter is a plain value type or String, matching the non-nullable fields one for
    ''' one.
    ''' </summary>
    Public Sub New(ByVal Num_sisai As Int32, ByVal Empresa_sisai As Short, ByVal Obra_sisai As String, ByVal NumSai_sisai As Int32, ByVal NumProc_sisai As Int32, ByVal InsumoProc_sisai As String, ByVal Item_sisai As String, ByVal Prod_sisai As Int32, ByVal Contrato_sisai As Int32, ByVal Comp_sisai As String, ByVal InsumoPL_sisai As String, ByVal PLMes_sisai As DateTime, ByVal QtdeSaida_sisai As Double, ByVal Qtde_sisai As Double, ByVal Preco_sisai As Double, ByVal Total_sisai As Double, ByVal ValDiferenca_sisai As Double)

      ' Writes go through the Overridable properties, so a derived class's setter overrides run
      ' for each argument in the order listed, from Num_sisai to ValDiferenca_sisai.
      Me.Num_sisai = Num_sisai
      Me.Empresa_sisai = Empresa_sisai
      Me.Obra_sisai = Obra_sisai
      Me.NumSai_sisai = NumSai_sisai
      Me.NumProc_sisai = NumProc_sisai
      Me.InsumoProc_sisai = InsumoProc_sisai
      Me.Item_sisai = Item_sisai
      Me.Prod_sisai = Prod_sisai
      Me.Contrato_sisai = Contrato_sisai
      Me.Comp_sisai = Comp_sisai
      Me.InsumoPL_sisai = InsumoPL_sisai
      Me.PLMes_sisai = PLMes_sisai
      Me.QtdeSaida_sisai = QtdeSaida_sisai
      Me.Qtde_sisai = Qtde_sisai
      Me.Preco_sisai = Preco_sisai
      Me.Total_sisai = Total_sisai
      Me.ValDiferenca_sisai = ValDiferenca_sisai
    End Sub


    Public Overridable Property Num_sisai() As Int32
      Get
        ' Returns the stored field directly; on an empty instance this is 0.
        Return Me._Num_sisai
      End Get
      Set(ByVal value As Int32)
        Me._Num_sisai = value
      End Set
    End Property

    Public Overridable Property Empresa_sisai() As Short
      Get
        Return Me._Empresa_sisai
      End Get
      Set(ByVal value As Short)
        Me._Empresa_sisai = value
      End Set
    End Property

    Public Overridable Property Obra_sisai() As String
      Get
        Return Me._Obra_sisai
      End Get
      Set(ByVal value As String)
        Me._Obra_sisai = value
      End Set
    End Property

    Public Overridable Property NumSai_sisai() As Int32
      Get
        Return Me._NumSai_sisai
      End Get
      Set(ByVal value As Int32)
        Me._NumSai_sisai = value
      End Set
    End Property

    Public Overridable Property NumProc_sisai() As Int32
      Get
        Return Me._NumProc_sisai
      End Get
      Set(ByVal value As Int32)
        Me._NumProc_sisai = value
      End Set
    End Property

    Public Overridable Property InsumoProc_sisai() As String
      Get
        Return Me._InsumoProc_sisai
      End Get
      Set(ByVal value As String)
        Me._InsumoProc_sisai = value
      End Set
    End Property

    Public Overridable Property Item_sisai() As String
      Get
        Return Me._Item_sisai
      End Get
      Set(ByVal value As String)
        Me._Item_sisai = value
      End Set
    End Property

    Public Overridable Property Prod_sisai() As Int32
      Get
        Return Me._Prod_sisai
      End Get
      Set(ByVal value As Int32)
        Me._Prod_sisai = value
      End Set
    End Property

    Public Overridable Property Contrato_sisai() As Int32
      Get
        Return Me._Contrato_sisai
      End Get
      Set(ByVal value As Int32)
        Me._Contrato_sisai = value
      End Set
    End Property

    Public Overridable Property Comp_sisai() As String
      Get
        Return Me._Comp_sisai
      End Get
      Set(ByVal value As String)
        Me._Comp_sisai = value
      End Set
    End Property

    Public Overridable Property InsumoPL_sisai() As String
      Get
        Return Me._InsumoPL_sisai
      End Get
      Set(ByVal value As String)
        Me._InsumoPL_sisai = value
      End Set
    End Property

    Public Overridable Property PLMes_sisai() As DateTime
      Get
        Return Me._PLMes_sisai
      End Get
      Set(ByVal value As DateTime)
        Me._PLMes_sisai = value
      End Set
    End Property

    Public Overridable Property QtdeSaida_sisai() As Double
      Get
        ' Kept separately from Qtde_sisai; assigning one leaves the other unchanged.
        Return Me._QtdeSaida_sisai
      End Get
      Set(ByVal value As Double)
        Me._QtdeSaida_sisai = value
      End Set
    End Property

    Public Overridable Property Qtde_sisai() As Double
      Get
        Return Me._Qtde_sisai
      End Get
      Set(ByVal value As Double)
        Me._Qtde_sisai = value
      End Set
    End Property

    Public Overridable Property Preco_sisai() As Double
      Get
        Return Me._Preco_sisai
      End Get
      Set(ByVal value As Double)
        Me._Preco_sisai = value
      End Set
    End Property

    Public Overridable Property Total_sisai() As Double
      Get
        Return Me._Total_sisai
      End Get
      Set(ByVal value As Double)
        Me._Total_sisai = value
      End Set
    End Property

    Public Overridable Property ValDiferenca_sisai() As Double
      Get
        Return Me._ValDiferenca_sisai
      End Get
      Set(ByVal value As Double)
        Me._ValDiferenca_sisai = value
      End Set
    End Property


    Public Function ColumnNames() As _SiSaida.SiSaidaColumnNames
      ' Creates the object on the first call only; repeated calls hand back that same instance.
      If _columnNames Is Nothing Then _columnNames = New _SiSaida.SiSaidaColumnNames
      Return _columnNames
    End Function
End Class
