' Holds one proposal installment as a COM-visible data object; fields and Overridable properties
' match one to one, and the class does no computation. Unlike the log and model parcel classes,
' its fields are Protected, so a derived class can read or write storage directly and skip the
' property setters. Four members are backed by Nullable fields: the rental-period start date, the
' second interest date, the second interest percentage and the preferred number. Their getters
' throw until a value has been stored. The full constructor fills all 33 members through their
' setters, which always gives those four a value. ColumnNames lazily builds and caches one
' column-name object for each instance.
Imports Talledex.UAU.DAL
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaParcelaInfo
  Inherits Info
  
  ''' <summary>
  ''' Protected rather than Private, so subclasses can change these fields without going through the
  ''' Overridable properties and anything those properties might add in an override.
  ''' </summary>
  Protected _NumProp_ppar As Integer
  
  Protected _NumParc_ppar As Integer
  
  ''' <summary>
  ''' The field and property name mixes case (_pPar); VB identifiers are case-insensitive, so this
  ''' still pairs with the constructor parameter and property of the same spelling.
  ''' </summary>
  Protected _Tipo_pPar As String
  
  Protected _NumParcGer_ppar As Integer
  
  Protected _Data_ppar As DateTime
  
  Protected _Valor_ppar As Double
  
  Protected _Origem_ppar As Integer
  
  Protected _JurosParc_ppar As Double
  
  Protected _CodTv_ppar As String
  
  Protected _CodIdx_ppar As String
  
  Protected _AmortParc_ppar As Byte
  
  Protected _BeginEndParc_ppar As Byte
  
  Protected _DataIdxParc_ppar As DateTime
  
  Protected _DataJurParc_ppar As DateTime
  
  ''' <summary>
  ''' Int16 storage caps the installment total at 32767; the group total and the group fields below
  ''' share that limit.
  ''' </summary>
  Protected _TotParc_ppar As Int16
  
  Protected _DataParc_ppar As DateTime
  
  Protected _GrupoIdx_ppar As Int16
  
  Protected _GrupoParc_ppar As Int16
  
  ''' <summary>
  ''' The four Cobrar flags are Bytes, not Booleans, so they can hold any value from 0 to 255 and
  ''' the code does not restrict them to 0 or 1.
  ''' </summary>
  Protected _CobrarMulta_ppar As Byte
  
  Protected _CobrarJurosAtr_ppar As Byte
  
  Protected _CobrarImposto_ppar As Byte
  
  Protected _CobrarCPMF_ppar As Byte
  
  Protected _TotParcGrupo_ppar As Int16
  
  Protected _DtJurosComJuros_ppar As Byte
  
  ''' <summary>
  ''' This is the first of four Nullable fields; each starts empty on a default object and is
  ''' exposed through a non-nullable property.
  ''' </summary>
  Protected _DataIniPeriodoAluguel_ppar As Nullable(Of DateTime)
  
  Protected _DataSegJuros_ppar As Nullable(Of DateTime)
  
  Protected _PorcSegJuros_ppar As Nullable(Of Double)
  
  Protected _CarenciaAtraso_ppar As Int16
  
  Protected _CarenciaAtrasoCorrecao_ppar As Int16
  
  Protected _CobrarJurosProRata_ppar As Int16
  
  Protected _CobrarJurosProRataPrimeiroMes_ppar As Boolean
  
  Protected _CobrarTaxaAdm_ppar As Byte
  
  ''' <summary>
  ''' Nullable Int32, exposed as a plain Int32, so an empty field cannot be read as 0; its getter
  ''' throws instead.
  ''' </summary>
  Protected _NumMdrPreferencial_ppar As Nullable(Of Int32)

  ''' <summary>
  ''' Every field takes its type default here, and all four Nullable fields are left empty, so
  ''' reading their properties before setting them throws InvalidOperationException.
  ''' </summary>
  Public Sub New()
    MyBase.New
  End Sub

  ''' <summary>
  ''' There are 33 positional parameters and no optional ones, so every caller must supply all of
  ''' them in this exact order, including values for the four members that can otherwise be empty.
  ''' </summary>
  Public Sub New(ByVal NumProp_ppar As Integer, ByVal NumParc_ppar As Integer, ByVal Tipo_pPar As String, _
                  ByVal NumParcGer_ppar As Integer, ByVal Data_ppar As DateTime, ByVal Valor_ppar As Double, _
                  ByVal Origem_ppar As Integer, ByVal JurosParc_ppar As Double, ByVal CodTv_ppar As String, _
                  ByVal CodIdx_ppar As String, ByVal AmortParc_ppar As Byte, ByVal BeginEndParc_ppar As Byte, _
                  ByVal DataIdxParc_ppar As DateTime, ByVal DataJurParc_ppar As DateTime, ByVal TotParc_ppar As Int16, _
                  ByVal DataParc_ppar As DateTime, ByVal GrupoIdx_ppar As Int16, ByVal GrupoParc_ppar As Int16, _
                  ByVal CobrarMulta_ppar As Byte, ByVal CobrarJurosAtr_ppar As Byte, ByVal CobrarImposto_ppar As Byte, _
                  ByVal CobrarCPMF_ppar As Byte, ByVal TotParcGrupo_ppar As Int16, ByVal DtJurosComJuros_ppar As Byte, _
                  ByVal DataIniPeriodoAluguel_ppar As DateTime, ByVal DataSegJuros_ppar As DateTime, _
                  ByVal PorcSegJuros_ppar As Double, ByVal CarenciaAtraso_ppar As Int16, ByVal CarenciaAtrasoCorrecao_ppar As Int16, _
                  ByVal CobrarJurosProRata_ppar As Int16, ByVal CobrarJurosProRataPrimeiroMes_ppar As Boolean, ByVal CobrarTaxaAdm_ppar As Byte, _
                  ByVal NumMdrPreferencial_ppar As Int32)
    
    ' Values go through the Overridable setters, so a subclass override of a setter runs during
    ' this base constructor, before the subclass has finished its own initialization.
    MyBase.New()
    
    ' Me selects the property; because each parameter shares its property's name, an unqualified
    ' assignment would only copy the parameter onto itself.
    Me.NumProp_ppar = NumProp_ppar
    Me.NumParc_ppar = NumParc_ppar
    Me.Tipo_pPar = Tipo_pPar
    Me.NumParcGer_ppar = NumParcGer_ppar
    Me.Data_ppar = Data_ppar
    Me.Valor_ppar = Valor_ppar
    Me.Origem_ppar = Origem_ppar
    Me.JurosParc_ppar = JurosParc_ppar
    Me.CodTv_ppar = CodTv_ppar
    Me.CodIdx_ppar = CodIdx_ppar
    Me.AmortParc_ppar = AmortParc_ppar
    Me.BeginEndParc_ppar = BeginEndParc_ppar
    Me.DataIdxParc_ppar = DataIdxParc_ppar
    Me.DataJurParc_ppar = DataJurParc_ppar
    Me.TotParc_ppar = TotParc_ppar
    Me.DataParc_ppar = DataParc_ppar
    Me.GrupoIdx_ppar = GrupoIdx_ppar
    Me.GrupoParc_ppar = GrupoParc_ppar
    Me.CobrarMulta_ppar = CobrarMulta_ppar
    Me.CobrarJurosAtr_ppar = CobrarJurosAtr_ppar
    Me.CobrarImposto_ppar = CobrarImposto_ppar
    Me.CobrarCPMF_ppar = CobrarCPMF_ppar
    Me.TotParcGrupo_ppar = TotParcGrupo_ppar
    Me.DtJurosComJuros_ppar = DtJurosComJuros_ppar
    ' This and the next two lines, plus NumMdrPreferencial_ppar below, take plain values, so an
    ' object built by this constructor always has all four Nullable fields filled.
    Me.DataIniPeriodoAluguel_ppar = DataIniPeriodoAluguel_ppar
    Me.DataSegJuros_ppar = DataSegJuros_ppar
    Me.PorcSegJuros_ppar = PorcSegJuros_ppar
    Me.CarenciaAtraso_ppar = CarenciaAtraso_ppar
    Me.CarenciaAtrasoCorrecao_ppar = CarenciaAtrasoCorrecao_ppar
    Me.CobrarJurosProRata_ppar = CobrarJurosProRata_ppar
    Me.CobrarJurosProRataPrimeiroMes_ppar = CobrarJurosProRataPrimeiroMes_ppar
    Me.CobrarTaxaAdm_ppar = CobrarTaxaAdm_ppar
    ' The Int32 is widened to Nullable(Of Int32) by the setter, so the field now has a value and
    ' its getter will not throw.
    Me.NumMdrPreferencial_ppar = NumMdrPreferencial_ppar
    
  End Sub
 
  Public Overridable Property NumProp_ppar() As Integer
    Get
      Return _NumProp_ppar
    End Get
    Set(ByVal Value As Integer)
      _NumProp_ppar = Value
    End Set
  End Property
 
  Public Overridable Property NumParc_ppar() As Integer
    Get
      Return _NumParc_ppar
    End Get
    Set(ByVal Value As Integer)
      _NumParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property Tipo_pPar() As String
    Get
      Return _Tipo_pPar
    End Get
    Set(ByVal Value As String)
      _Tipo_pPar = Value
    End Set
  End Property
 
  Public Overridable Property NumParcGer_ppar() As Integer
    Get
      Return _NumParcGer_ppar
    End Get
    Set(ByVal Value As Integer)
      _NumParcGer_ppar = Value
    End Set
  End Property
 
  Public Overridable Property Data_ppar() As DateTime
    Get
      Return _Data_ppar
    End Get
    Set(ByVal Value As DateTime)
      _Data_ppar = Value
    End Set
  End Property
 
  Public Overridable Property Valor_ppar() As Double
    Get
      Return _Valor_ppar
    End Get
    Set(ByVal Value As Double)
      _Valor_ppar = Value
    End Set
  End Property
 
  Public Overridable Property Origem_ppar() As Integer
    Get
      Return _Origem_ppar
    End Get
    Set(ByVal Value As Integer)
      _Origem_ppar = Value
    End Set
  End Property
 
  Public Overridable Property JurosParc_ppar() As Double
    Get
      Return _JurosParc_ppar
    End Get
    Set(ByVal Value As Double)
      _JurosParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CodTv_ppar() As String
    Get
      Return _CodTv_ppar
    End Get
    Set(ByVal Value As String)
      _CodTv_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CodIdx_ppar() As String
    Get
      Return _CodIdx_ppar
    End Get
    Set(ByVal Value As String)
      _CodIdx_ppar = Value
    End Set
  End Property
 
  Public Overridable Property AmortParc_ppar() As Byte
    Get
      Return _AmortParc_ppar
    End Get
    Set(ByVal Value As Byte)
      _AmortParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property BeginEndParc_ppar() As Byte
    Get
      Return _BeginEndParc_ppar
    End Get
    Set(ByVal Value As Byte)
      _BeginEndParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DataIdxParc_ppar() As DateTime
    Get
      Return _DataIdxParc_ppar
    End Get
    Set(ByVal Value As DateTime)
      _DataIdxParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DataJurParc_ppar() As DateTime
    Get
      Return _DataJurParc_ppar
    End Get
    Set(ByVal Value As DateTime)
      _DataJurParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property TotParc_ppar() As Int16
    Get
      Return _TotParc_ppar
    End Get
    Set(ByVal Value As Int16)
      _TotParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DataParc_ppar() As DateTime
    Get
      Return _DataParc_ppar
    End Get
    Set(ByVal Value As DateTime)
      _DataParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property GrupoIdx_ppar() As Int16
    Get
      Return _GrupoIdx_ppar
    End Get
    Set(ByVal Value As Int16)
      _GrupoIdx_ppar = Value
    End Set
  End Property
 
  Public Overridable Property GrupoParc_ppar() As Int16
    Get
      Return _GrupoParc_ppar
    End Get
    Set(ByVal Value As Int16)
      _GrupoParc_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarMulta_ppar() As Byte
    Get
      Return _CobrarMulta_ppar
    End Get
    Set(ByVal Value As Byte)
      _CobrarMulta_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarJurosAtr_ppar() As Byte
    Get
      Return _CobrarJurosAtr_ppar
    End Get
    Set(ByVal Value As Byte)
      _CobrarJurosAtr_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarImposto_ppar() As Byte
    Get
      Return _CobrarImposto_ppar
    End Get
    Set(ByVal Value As Byte)
      _CobrarImposto_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarCPMF_ppar() As Byte
    Get
      Return _CobrarCPMF_ppar
    End Get
    Set(ByVal Value As Byte)
      _CobrarCPMF_ppar = Value
    End Set
  End Property
 
  Public Overridable Property TotParcGrupo_ppar() As Int16
    Get
      Return _TotParcGrupo_ppar
    End Get
    Set(ByVal Value As Int16)
      _TotParcGrupo_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DtJurosComJuros_ppar() As Byte
    Get
      Return _DtJurosComJuros_ppar
    End Get
    Set(ByVal Value As Byte)
      _DtJurosComJuros_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DataIniPeriodoAluguel_ppar() As DateTime
    Get
      ' .Value throws InvalidOperationException while the field is empty, which is the state after
      ' the parameterless constructor until the setter is called.
      Return _DataIniPeriodoAluguel_ppar.Value
    End Get
    Set(ByVal Value As DateTime)
      ' The implicit conversion always stores a value; no member of this class can make the field
      ' empty again.
      _DataIniPeriodoAluguel_ppar = Value
    End Set
  End Property
 
  Public Overridable Property DataSegJuros_ppar() As DateTime
    Get
      ' This has the same empty-field rule as DataIniPeriodoAluguel_ppar.
      Return _DataSegJuros_ppar.Value
    End Get
    Set(ByVal Value As DateTime)
      _DataSegJuros_ppar = Value
    End Set
  End Property
 
  Public Overridable Property PorcSegJuros_ppar() As Double
    Get
      ' A default object throws here, and after PorcSegJuros_ppar = 3.0 this returns 3.0.
      Return _PorcSegJuros_ppar.Value
    End Get
    Set(ByVal Value As Double)
      _PorcSegJuros_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CarenciaAtraso_ppar() As Int16
    Get
      Return _CarenciaAtraso_ppar
    End Get
    Set(ByVal Value As Int16)
      _CarenciaAtraso_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CarenciaAtrasoCorrecao_ppar() As Int16
    Get
      Return _CarenciaAtrasoCorrecao_ppar
    End Get
    Set(ByVal Value As Int16)
      _CarenciaAtrasoCorrecao_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarJurosProRata_ppar() As Int16
    Get
      Return _CobrarJurosProRata_ppar
    End Get
    Set(ByVal Value As Int16)
      _CobrarJurosProRata_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarJurosProRataPrimeiroMes_ppar() As Boolean
    Get
      Return _CobrarJurosProRataPrimeiroMes_ppar
    End Get
    Set(ByVal Value As Boolean)
      _CobrarJurosProRataPrimeiroMes_ppar = Value
    End Set
  End Property
 
  Public Overridable Property CobrarTaxaAdm_ppar() As Byte
    Get
      Return _CobrarTaxaAdm_ppar
    End Get
    Set(ByVal Value As Byte)
      _CobrarTaxaAdm_ppar = Value
    End Set
  End Property
 
  Public Overridable Property NumMdrPreferencial_ppar() As Int32
    Get
      ' This throws while the field is empty; it never returns 0 to stand for "not set", so
      ' callers that may see an unset object need to expect the exception.
      Return _NumMdrPreferencial_ppar.Value
    End Get
    Set(ByVal Value As Int32)
      ' Assigning any Int32, including 0, marks the field as having a value.
      _NumMdrPreferencial_ppar = Value
    End Set
  End Property
 
  ''' <summary>
  ''' This per-instance cache stays Nothing until ColumnNames first runs, and no other member
  ''' touches it.
  ''' </summary>
  Dim cjn As _PropostaParcela.PropostaParcelaColumnNames 
  
  Public Function ColumnNames() As _PropostaParcela.PropostaParcelaColumnNames
    ' The first call creates the column-name object and later calls on this instance return that
    ' same reference, so callers share a single object per installment.
    If cjn Is Nothing Then
      cjn = new _PropostaParcela.PropostaParcelaColumnNames          
    End If
    Return cjn
  End Function

End Class
