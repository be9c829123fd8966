' Holds a thirty-one-value record in an Info-derived object, mixing required fields with many
' Nullable ones. Values enter through the thirty-one-argument constructor or the Overridable
' properties over Private fields. The properties for Nullable fields expose plain Byte, Double,
' DateTime, Int32 or Boolean and unwrap with Value. On an instance built with the empty
' constructor, only the non-Nullable properties can be read safely until the others are assigned.
' ColumnNames caches one column-name object per instance.
#Region "Imports"
Imports Talledex.UAU.DAL
#End Region

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class OrcamentoInfo : Inherits Info

#Region "PROPERTIES"

    ''' <summary>
    ''' Int16, so the property takes -32768 to 32767. Obra_orc and Cod_orc below are the other two
    ''' required leading fields.
    ''' </summary>
    Private _Empresa_orc As Int16
    Private _Obra_orc As String
    Private _Cod_orc As Int32
    Private _Desc_orc As String
    ''' <summary>
    ''' Nullable, so the date can be absent. Data_orc still exposes a plain DateTime and throws if
    ''' read while empty.
    ''' </summary>
    Private _Data_orc As Nullable(Of DateTime)
    Private _Quem_orc As String
    ''' <summary>
    ''' Nullable Double, exposed as a plain Double by CustoTot_orc.
    ''' </summary>
    Private _CustoTot_orc As Nullable(Of Double)
    ''' <summary>
    ''' This and the Nullable Byte fields that follow each hold 0 to 255 when filled, and nothing
    ''' here narrows that range. Each starts empty, and its property throws until a value is
    ''' assigned.
    ''' </summary>
    Private _KR_orc As Nullable(Of Byte)
    Private _BDI_orc As Nullable(Of Byte)
    Private _DMT_orc As Nullable(Of Byte)
    Private _Qtde_orc As Nullable(Of Byte)
    Private _ProdEq_orc As Nullable(Of Byte)
    ''' <summary>
    ''' Not Nullable, unlike its neighbours, so CalcAut_orc reads 0 on a fresh instance instead of
    ''' throwing. VisualKR_orc and Calculado_orc behave the same way.
    ''' </summary>
    Private _CalcAut_orc As Byte
    Private _QtdeTot_orc As Nullable(Of Byte)
    Private _VisualKR_orc As Byte
    Private _SubTotal_orc As Nullable(Of Byte)
    Private _CoefProd_orc As Nullable(Of Byte)
    ''' <summary>
    ''' Nullable Double, like CustoTot_orc, read through a plain Double property.
    ''' </summary>
    Private _SalarioBase_orc As Nullable(Of Double)
    Private _CoefImprod_orc As Nullable(Of Byte)
    Private _PrecoImprod_orc As Nullable(Of Byte)
    Private _PrecoUnitProd_orc As Nullable(Of Byte)
    Private _Indexado_orc As Nullable(Of Byte)
    ''' <summary>
    ''' Plain String. Nothing is stored until set, and reading it never throws.
    ''' </summary>
    Private _Indice_orc As String
    ''' <summary>
    ''' Nullable, so DataIndice_orc throws when read before assignment, the same as Data_orc.
    ''' </summary>
    Private _DataIndice_orc As Nullable(Of DateTime)
    Private _Calculado_orc As Byte
    ''' <summary>
    ''' Nullable Int32 exposed as a plain Int32 by CodPes_Orc.
    ''' </summary>
    Private _CodPes_Orc As Nullable(Of Int32)
    ''' <summary>
    ''' Nullable Boolean, so the flag can be true, false or absent. The property collapses this to a
    ''' plain Boolean and throws when it is absent.
    ''' </summary>
    Private _CalcBDIGeral_orc As Nullable(Of Boolean)
    Private _Objeto_Orc As String
    ''' <summary>
    ''' Stored as Nullable Double even though its name suggests a kind. The property hands it back
    ''' as a plain Double.
    ''' </summary>
    Private _TipoFormatacao_orc As Nullable(Of Double)
    Private _PeriodoCronograma_orc As Nullable(Of Byte)
    ''' <summary>
    ''' Plain Boolean, so ControleFisico_orc reads False on a fresh instance.
    ''' </summary>
    Private _ControleFisico_orc As Boolean

    Public Overridable Property Empresa_orc() As Int16
        Get
            Return _Empresa_orc
        End Get
        Set(ByVal value As Int16)
            _Empresa_orc = value
        End Set
    End Property

    Public Overridable Property Obra_orc() As String
        Get
            Return _Obra_orc
        End Get
        Set(ByVal value As String)
            _Obra_orc = value
        End Set
    End Property

    Public Overridable Property Cod_orc() As Int32
        Get
            Return _Cod_orc
        End Get
        Set(ByVal value As Int32)
            _Cod_orc = value
        End Set
    End Property

    Public Overridable Property Desc_orc() As String
        Get
            Return _Desc_orc
        End Get
        Set(ByVal value As String)
            _Desc_orc = value
        End Set
    End Property

    Public Overridable Property Data_orc() As DateTime
        Get
            ' Value throws InvalidOperationException while _Data_orc is empty.
            Return _Data_orc.Value()
        End Get
        Set(ByVal value As DateTime)
            _Data_orc = value
        End Set
    End Property

    Public Overridable Property Quem_orc() As String
        Get
            Return _Quem_orc
        End Get
        Set(ByVal value As String)
            _Quem_orc = value
        End Set
    End Property

    Public Overridable Property CustoTot_orc() As Double
        Get
            ' Throws InvalidOperationException while no total cost was assigned.
            Return _CustoTot_orc.Value()
        End Get
        Set(ByVal value As Double)
            _CustoTot_orc = value
        End Set
    End Property

    Public Overridable Property KR_orc() As Byte
        Get
            ' Unwraps the Nullable Byte, and every Byte getter down to PeriodoCronograma_orc does
            ' the same. Each throws InvalidOperationException while its field is empty.
            Return _KR_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _KR_orc = value
        End Set
    End Property

    Public Overridable Property BDI_orc() As Byte
        Get
            Return _BDI_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _BDI_orc = value
        End Set
    End Property

    Public Overridable Property DMT_orc() As Byte
        Get
            Return _DMT_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _DMT_orc = value
        End Set
    End Property

    Public Overridable Property Qtde_orc() As Byte
        Get
            Return _Qtde_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _Qtde_orc = value
        End Set
    End Property

    Public Overridable Property ProdEq_orc() As Byte
        Get
            Return _ProdEq_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _ProdEq_orc = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the field directly, giving 0 when never set.
    ''' </summary>
    Public Overridable Property CalcAut_orc() As Byte
        Get
            Return _CalcAut_orc
        End Get
        Set(ByVal value As Byte)
            _CalcAut_orc = value
        End Set
    End Property

    Public Overridable Property QtdeTot_orc() As Byte
        Get
            Return _QtdeTot_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _QtdeTot_orc = value
        End Set
    End Property

    Public Overridable Property VisualKR_orc() As Byte
        Get
            Return _VisualKR_orc
        End Get
        Set(ByVal value As Byte)
            _VisualKR_orc = value
        End Set
    End Property

    Public Overridable Property SubTotal_orc() As Byte
        Get
            Return _SubTotal_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _SubTotal_orc = value
        End Set
    End Property

    Public Overridable Property CoefProd_orc() As Byte
        Get
            Return _CoefProd_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _CoefProd_orc = value
        End Set
    End Property

    Public Overridable Property SalarioBase_orc() As Double
        Get
            ' Unwraps the Nullable Double and throws while it is empty.
            Return _SalarioBase_orc.Value()
        End Get
        Set(ByVal value As Double)
            _SalarioBase_orc = value
        End Set
    End Property

    Public Overridable Property CoefImprod_orc() As Byte
        Get
            Return _CoefImprod_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _CoefImprod_orc = value
        End Set
    End Property

    Public Overridable Property PrecoImprod_orc() As Byte
        Get
            Return _PrecoImprod_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _PrecoImprod_orc = value
        End Set
    End Property

    Public Overridable Property PrecoUnitProd_orc() As Byte
        Get
            Return _PrecoUnitProd_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _PrecoUnitProd_orc = value
        End Set
    End Property

    Public Overridable Property Indexado_orc() As Byte
        Get
            Return _Indexado_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _Indexado_orc = value
        End Set
    End Property

    Public Overridable Property Indice_orc() As String
        Get
            Return _Indice_orc
        End Get
        Set(ByVal value As String)
            _Indice_orc = value
        End Set
    End Property

    Public Overridable Property DataIndice_orc() As DateTime
        Get
            ' Throws InvalidOperationException while no index date was assigned.
            Return _DataIndice_orc.Value()
        End Get
        Set(ByVal value As DateTime)
            _DataIndice_orc = value
        End Set
    End Property

    Public Overridable Property Calculado_orc() As Byte
        Get
            Return _Calculado_orc
        End Get
        Set(ByVal value As Byte)
            _Calculado_orc = value
        End Set
    End Property

    Public Overridable Property CodPes_Orc() As Int32
        Get
            ' Unwraps the Nullable Int32 and throws while it is empty.
            Return _CodPes_Orc.Value()
        End Get
        Set(ByVal value As Int32)
            _CodPes_Orc = value
        End Set
    End Property

    Public Overridable Property CalcBDIGeral_orc() As Boolean
        Get
            ' Returns the stored flag, or throws InvalidOperationException when none was assigned,
            ' since Value gives no fallback.
            Return _CalcBDIGeral_orc.Value()
        End Get
        Set(ByVal value As Boolean)
            _CalcBDIGeral_orc = value
        End Set
    End Property

    Public Overridable Property Objeto_Orc() As String
        Get
            Return _Objeto_Orc
        End Get
        Set(ByVal value As String)
            _Objeto_Orc = value
        End Set
    End Property

    Public Overridable Property TipoFormatacao_orc() As Double
        Get
            ' Unwraps the Nullable Double, like SalarioBase_orc.
            Return _TipoFormatacao_orc.Value()
        End Get
        Set(ByVal value As Double)
            _TipoFormatacao_orc = value
        End Set
    End Property

    Public Overridable Property PeriodoCronograma_orc() As Byte
        Get
            Return _PeriodoCronograma_orc.Value()
        End Get
        Set(ByVal value As Byte)
            _PeriodoCronograma_orc = value
        End Set
    End Property

    Public Overridable Property ControleFisico_orc() As Boolean
        Get
            Return _ControleFisico_orc
        End Get
        Set(ByVal value As Boolean)
            _ControleFisico_orc = value
        End Set
    End Property 
    Private _ColumnNames As _Orcamento.OrcamentoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns the same object on later calls.
    ''' </summary>
    Public Function ColumnNames() As _Orcamento.OrcamentoColumnNames

      If (_ColumnNames Is Nothing) Then
         _ColumnNames = New _Orcamento.OrcamentoColumnNames
      End If

      Return _ColumnNames
   End Function
#End Region

#Region "Construtores"

   ''' <summary>
   ''' Required numbers, Bytes and ControleFisico_orc take their defaults (0 or False), strings stay
   ''' Nothing and every Nullable field stays empty. For example, CalcAut_orc returns 0 here while
   ''' KR_orc throws.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Every argument is a plain value, so after this constructor every Nullable field holds a value
   ''' and none of the thirty-one getters throws. A caller with no real value for such a field still
   ''' has to pass one, and that value is stored as present.
   ''' </summary>
   Public Sub New( _
            ByVal Empresa_orc As Int16, _
            ByVal Obra_orc As String, _
            ByVal Cod_orc As Int32, _
            ByVal Desc_orc As String, _
            ByVal Data_orc As DateTime, _
            ByVal Quem_orc As String, _
            ByVal CustoTot_orc As Double, _
            ByVal KR_orc As Byte, _
            ByVal BDI_orc As Byte, _
            ByVal DMT_orc As Byte, _
            ByVal Qtde_orc As Byte, _
            ByVal ProdEq_orc As Byte, _
            ByVal CalcAut_orc As Byte, _
            ByVal QtdeTot_orc As Byte, _
            ByVal VisualKR_orc As Byte, _
            ByVal SubTotal_orc As Byte, _
            ByVal CoefProd_orc As Byte, _
            ByVal SalarioBase_orc As Double, _
            ByVal CoefImprod_orc As Byte, _
            ByVal PrecoImprod_orc As Byte, _
            ByVal PrecoUnitProd_orc As Byte, _
            ByVal Indexado_orc As Byte, _
            ByVal Indice_orc As String, _
            ByVal DataIndice_orc As DateTime, _
            ByVal Calculado_orc As Byte, _
            ByVal CodPes_Orc As Int32, _
            ByVal CalcBDIGeral_orc As Boolean, _
            ByVal Objeto_Orc As String, _
            ByVal TipoFormatacao_orc As Double, _
            ByVal PeriodoCronograma_orc As Byte, _
            ByVal ControleFisico_orc As Boolean _
            )
      ' Assigns through the Overridable properties in parameter order, so a derived class
      ' overriding a setter sees each argument.
      Me.Empresa_orc = Empresa_orc
      Me.Obra_orc = Obra_orc
      Me.Cod_orc = Cod_orc
      Me.Desc_orc = Desc_orc
      Me.Data_orc = Data_orc
      Me.Quem_orc = Quem_orc
      Me.CustoTot_orc = CustoTot_orc
      Me.KR_orc = KR_orc
      Me.BDI_orc = BDI_orc
      Me.DMT_orc = DMT_orc
      Me.Qtde_orc = Qtde_orc
      Me.ProdEq_orc = ProdEq_orc
      Me.CalcAut_orc = CalcAut_orc
      Me.QtdeTot_orc = QtdeTot_orc
      Me.VisualKR_orc = VisualKR_orc
      Me.SubTotal_orc = SubTotal_orc
      Me.CoefProd_orc = CoefProd_orc
      Me.SalarioBase_orc = SalarioBase_orc
      Me.CoefImprod_orc = CoefImprod_orc
      Me.PrecoImprod_orc = PrecoImprod_orc
      Me.PrecoUnitProd_orc = PrecoUnitProd_orc
      Me.Indexado_orc = Indexado_orc
      Me.Indice_orc = Indice_orc
      Me.DataIndice_orc = DataIndice_orc
      Me.Calculado_orc = Calculado_orc
      Me.CodPes_Orc = CodPes_Orc
      Me.CalcBDIGeral_orc = CalcBDIGeral_orc
      Me.Objeto_Orc = Objeto_Orc
      Me.TipoFormatacao_orc = TipoFormatacao_orc
      Me.PeriodoCronograma_orc = PeriodoCronograma_orc
      Me.ControleFisico_orc = ControleFisico_orc
   End Sub
#End Region

End Class
