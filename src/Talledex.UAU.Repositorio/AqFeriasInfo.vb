' Holds fifteen values behind overridable properties, as a class derived from Info, with a full
' constructor and a lazily built ColumnNames object. Four members, Anexos_AqF, QtdeDiasTotal_AqF,
' DataCad_AqF and DataAlt_AqF, keep their values in Nullable fields but expose them as plain Byte,
' Int16 and DateTime. Their getters therefore work only after a value has been assigned, either by
' the full constructor or by the setter. The other eleven members behave as ordinary fields with
' the language defaults.
Imports System.Linq.Expressions
Imports UAU.DAL.UAUAdoDb
Imports UAU.DAL.Criteria
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AqFeriasInfo
   Inherits Info
   
   Private _NumCapRH_AqF As Int32 
   Private _DataAnoAq_AqF As DateTime 
   ''' <summary>
   ''' Nothing ties DataIni_AqF to DataFim_AqF or to DataAnoAq_AqF; an end before the start is
   ''' stored as given.
   ''' </summary>
   Private _DataIni_AqF As DateTime 
   Private _DataFim_AqF As DateTime 
   ''' <summary>
   ''' Not derived from the date fields or from QtdeDiasTotal_AqF; whatever the caller sets is kept,
   ''' including zero or negative numbers.
   ''' </summary>
   Private _QtdeDiasPend_AqF As Int16 
   ''' <summary>
   ''' Starts as Nothing after the empty constructor, and the setter can only give it a value, never
   ''' clear it back to Nothing.
   ''' </summary>
   Private _Anexos_AqF As Byte? 
   ''' <summary>
   ''' The four Boolean flags default to False and are independent of each other; no combination is
   ''' rejected.
   ''' </summary>
   Private _PagarAbono_AqF As Boolean 
   Private _AntecipaDecTerc_AqF As Boolean 
   Private _AbonoAntesDepois_AqF As Boolean 
   Private _AbonoIntegral_AqF As Boolean 
   Private _QtdeDiasTotal_AqF As Int16? 
   Private _DataCad_AqF As DateTime? 
   Private _UsrCad_AqF As String 
   Private _DataAlt_AqF As DateTime? 
   Private _UsrAlt_AqF As String 
   
   Public Sub New()
	End Sub
	
   ''' <summary>
   ''' Takes plain Byte, Int16 and DateTime arguments for the nullable-backed members, so after this
   ''' constructor all four hold values and their getters succeed. UsrCad_AqF and UsrAlt_AqF can
   ''' still be Nothing if Nothing is passed.
   ''' </summary>
   Public Sub New(ByVal NumCapRH_AqF As Int32, ByVal DataAnoAq_AqF As DateTime, ByVal DataIni_AqF As DateTime, ByVal DataFim_AqF As DateTime, ByVal QtdeDiasPend_AqF As Int16, ByVal Anexos_AqF As Byte, ByVal PagarAbono_AqF As Boolean, ByVal AntecipaDecTerc_AqF As Boolean, ByVal AbonoAntesDepois_AqF As Boolean, ByVal AbonoIntegral_AqF As Boolean, ByVal QtdeDiasTotal_AqF As Int16, ByVal DataCad_AqF As DateTime, ByVal UsrCad_AqF As String, ByVal DataAlt_AqF As DateTime, ByVal UsrAlt_AqF As String)
      
      Me.NumCapRH_AqF = NumCapRH_AqF
      Me.DataAnoAq_AqF = DataAnoAq_AqF
      Me.DataIni_AqF = DataIni_AqF
      Me.DataFim_AqF = DataFim_AqF
      Me.QtdeDiasPend_AqF = QtdeDiasPend_AqF
      Me.Anexos_AqF = Anexos_AqF
      Me.PagarAbono_AqF = PagarAbono_AqF
      Me.AntecipaDecTerc_AqF = AntecipaDecTerc_AqF
      Me.AbonoAntesDepois_AqF = AbonoAntesDepois_AqF
      Me.AbonoIntegral_AqF = AbonoIntegral_AqF
      Me.QtdeDiasTotal_AqF = QtdeDiasTotal_AqF
      Me.DataCad_AqF = DataCad_AqF
      Me.UsrCad_AqF = UsrCad_AqF
      Me.DataAlt_AqF = DataAlt_AqF
      Me.UsrAlt_AqF = UsrAlt_AqF
	End Sub
    
   Public Overridable Property NumCapRH_AqF() As Int32
      Get
         Return _NumCapRH_AqF
      End Get
      Set(ByVal Value As Int32)
         _NumCapRH_AqF = Value
      End Set
   End Property
   
   Public Overridable Property DataAnoAq_AqF() As DateTime
      Get
         Return _DataAnoAq_AqF
      End Get
      Set(ByVal Value As DateTime)
         _DataAnoAq_AqF = Value
      End Set
   End Property
   
   Public Overridable Property DataIni_AqF() As DateTime
      Get
         Return _DataIni_AqF
      End Get
      Set(ByVal Value As DateTime)
         _DataIni_AqF = Value
      End Set
   End Property
   
   Public Overridable Property DataFim_AqF() As DateTime
      Get
         Return _DataFim_AqF
      End Get
      Set(ByVal Value As DateTime)
         _DataFim_AqF = Value
      End Set
   End Property
   
   Public Overridable Property QtdeDiasPend_AqF() As Int16
      Get
         Return _QtdeDiasPend_AqF
      End Get
      Set(ByVal Value As Int16)
         _QtdeDiasPend_AqF = Value
      End Set
   End Property
   
   Public Overridable Property Anexos_AqF() As Byte
      Get
         ' Reading .Value on an empty Nullable throws InvalidOperationException. For example,
         ' New() followed by a read fails, while New() then Anexos_AqF = 2 makes the getter return
         ' 2.
         Return _Anexos_AqF.Value
      End Get
      Set(ByVal Value As Byte)
         _Anexos_AqF = Value
      End Set
   End Property
   
   Public Overridable Property PagarAbono_AqF() As Boolean
      Get
         Return _PagarAbono_AqF
      End Get
      Set(ByVal Value As Boolean)
         _PagarAbono_AqF = Value
      End Set
   End Property
   
   Public Overridable Property AntecipaDecTerc_AqF() As Boolean
      Get
         Return _AntecipaDecTerc_AqF
      End Get
      Set(ByVal Value As Boolean)
         _AntecipaDecTerc_AqF = Value
      End Set
   End Property
   
   Public Overridable Property AbonoAntesDepois_AqF() As Boolean
      Get
         Return _AbonoAntesDepois_AqF
      End Get
      Set(ByVal Value As Boolean)
         _AbonoAntesDepois_AqF = Value
      End Set
   End Property
   
   Public Overridable Property AbonoIntegral_AqF() As Boolean
      Get
         Return _AbonoIntegral_AqF
      End Get
      Set(ByVal Value As Boolean)
         _AbonoIntegral_AqF = Value
      End Set
   End Property
   
   Public Overridable Property QtdeDiasTotal_AqF() As Int16
      Get
         ' Throws in the same way until a value has been set, because the backing field starts as
         ' Nothing.
         Return _QtdeDiasTotal_AqF.Value
      End Get
      Set(ByVal Value As Int16)
         _QtdeDiasTotal_AqF = Value
      End Set
   End Property
   
   Public Overridable Property DataCad_AqF() As DateTime
      Get
         ' Throws until assigned; unlike the non-nullable date fields, there is no
         ' DateTime.MinValue fallback here.
         Return _DataCad_AqF.Value
      End Get
      Set(ByVal Value As DateTime)
         _DataCad_AqF = Value
      End Set
   End Property
   
   Public Overridable Property UsrCad_AqF() As String
      Get
         Return _UsrCad_AqF
      End Get
      Set(ByVal Value As String)
         _UsrCad_AqF = Value
      End Set
   End Property
   
   Public Overridable Property DataAlt_AqF() As DateTime
      Get
         ' Same rule as DataCad_AqF: the getter throws until a value has been set.
         Return _DataAlt_AqF.Value
      End Get
      Set(ByVal Value As DateTime)
         _DataAlt_AqF = Value
      End Set
   End Property
   
   Public Overridable Property UsrAlt_AqF() As String
      Get
         Return _UsrAlt_AqF
      End Get
      Set(ByVal Value As String)
         _UsrAlt_AqF = Value
      End Set
   End Property
   
   Private _columnNames As _AqFerias.AqFeriasColumnNames
   
	Public Function ColumnNames() As _AqFerias.AqFeriasColumnNames
		If _columnNames Is Nothing Then
			' The first call creates the object and stores it; every later call returns that
			' stored instance.
			_columnNames = New _AqFerias.AqFeriasColumnNames()
		End If
		Return _columnNames
	End Function

End Class
