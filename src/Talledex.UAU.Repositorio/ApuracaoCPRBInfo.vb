''' <summary>
''' Holds a set of values in private fields, each read and written through an Overridable property
''' that stores and returns it as is, except that five Nullable fields are converted to and from
''' plain types. An object is built either empty, leaving every field at its type default, or by the
''' full constructor, which sends each argument through the matching property setter. ColumnNames
''' hands out one lazily created column-names object per instance. The AutoDual attribute makes the
''' runtime generate a dual COM interface from the public members in member order, so reordering or
''' inserting members changes what compiled COM clients bind to.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoCPRBInfo
	Inherits Talledex.UAU.DAL.Info

       ''' <summary>
       ''' Value-type fields read as 0 (Date ones as Date.MinValue) until set, and the String fields
       ''' read as Nothing.
       ''' </summary>
       Private _Num_ApCprb As Integer
       Private _CodEmp_ApCprb As Int16
       Private _TipoApur_ApCprb As Byte
       Private _MesApuracao_ApCprb As Date
       Private _RecBruta_ApCprb As Double
       Private _RecDesonerada_ApCprb As Double
       Private _RecNDesonerada_ApCprb As Double
       Private _Exclucao_ApCprb As Double
       Private _BaseCalculo_ApCprb As Double
       Private _ValorCPRB_ApCprb As Double
       ''' <summary>
       ''' This field and the next two, along with the fields behind DtAlteracao_ApCprb and
       ''' PerRedContribAutomatico_ApCprb, are Nullable while their properties are not, so each get
       ''' converts the stored value to the plain type and each set wraps it back.
       ''' </summary>
       Private _IndSubstPatr_ApCprb As Nullable(Of Byte)
       Private _PerRedContrib_ApCprb As Nullable(Of Double)
       Private _FatorPeriodo_ApCprb As Nullable(Of Double)
       Private _DtCadastro_ApCprb As Date
       Private _UsrCad_ApCprb As String
       ''' <summary>
       ''' Once DtAlteracao_ApCprb is set through its property it always holds a date; nothing in
       ''' this class can return it to the empty state.
       ''' </summary>
       Private _DtAlteracao_ApCprb As Nullable(Of Date)
       Private _UsrAlt_ApCprb As String
       Private _Adicao_ApCprb As Double
       Private _PerRedContribAutomatico_ApCprb As Nullable(Of Boolean)

	''' <summary>
	''' Leaves the five Nullable fields empty, so their properties must be assigned before they are
	''' read.
	''' </summary>
	Public Sub New()
	End Sub

       ''' <summary>
       ''' All parameters are plain types, so an object built here has every Nullable field filled;
       ''' for example, passing 0 for FatorPeriodo_ApCprb stores 0, not an empty value, and no
       ''' argument can leave a field empty.
       ''' </summary>
       Public Sub New(ByVal Num_ApCprb As Integer, ByVal CodEmp_ApCprb As Int16, ByVal TipoApur_ApCprb As Byte, ByVal MesApuracao_ApCprb As Date, ByVal RecBruta_ApCprb As Double, ByVal RecDesonerada_ApCprb As Double, ByVal RecNDesonerada_ApCprb As Double, ByVal Exclucao_ApCprb As Double, ByVal BaseCalculo_ApCprb As Double, ByVal ValorCPRB_ApCprb As Double, ByVal IndSubstPatr_ApCprb As Byte, ByVal PerRedContrib_ApCprb As Double, ByVal FatorPeriodo_ApCprb As Double, ByVal DtCadastro_ApCprb As Date, ByVal UsrCad_ApCprb As String, ByVal DtAlteracao_ApCprb As Date, ByVal UsrAlt_ApCprb As String, ByVal Adicao_ApCprb As Double, ByVal PerRedContribAutomatico_ApCprb As Boolean)

           ' Assigns through the Overridable properties rather than the fields, so a derived
           ' class's setter override runs here, before that derived class's own constructor body
           ' has run.
           Me.Num_ApCprb = Num_ApCprb
           Me.CodEmp_ApCprb = CodEmp_ApCprb
           Me.TipoApur_ApCprb = TipoApur_ApCprb
           Me.MesApuracao_ApCprb = MesApuracao_ApCprb
           Me.RecBruta_ApCprb = RecBruta_ApCprb
           Me.RecDesonerada_ApCprb = RecDesonerada_ApCprb
           Me.RecNDesonerada_ApCprb = RecNDesonerada_ApCprb
           Me.Exclucao_ApCprb = Exclucao_ApCprb
           Me.BaseCalculo_ApCprb = BaseCalculo_ApCprb
           Me.ValorCPRB_ApCprb = ValorCPRB_ApCprb
           ' A Byte of 3 passed here reaches the setter, which stores it as a Nullable(Of Byte)
           ' with HasValue True and Value 3.
           Me.IndSubstPatr_ApCprb = IndSubstPatr_ApCprb
           Me.PerRedContrib_ApCprb = PerRedContrib_ApCprb
           Me.FatorPeriodo_ApCprb = FatorPeriodo_ApCprb
           Me.DtCadastro_ApCprb = DtCadastro_ApCprb
           Me.UsrCad_ApCprb = UsrCad_ApCprb
           Me.DtAlteracao_ApCprb = DtAlteracao_ApCprb
           Me.UsrAlt_ApCprb = UsrAlt_ApCprb
           Me.Adicao_ApCprb = Adicao_ApCprb
           Me.PerRedContribAutomatico_ApCprb = PerRedContribAutomatico_ApCprb
       End Sub

       Public Overridable Property Num_ApCprb() As Integer
           Get
               Return _Num_ApCprb
           End Get
           Set(ByVal value As Integer)
               _Num_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Int16 holds -32768 to 32767, so wider codes must be narrowed by the caller before
       ''' assignment.
       ''' </summary>
       Public Overridable Property CodEmp_ApCprb() As Int16
           Get
               Return _CodEmp_ApCprb
           End Get
           Set(ByVal value As Int16)
               _CodEmp_ApCprb = value
           End Set
       End Property

       Public Overridable Property TipoApur_ApCprb() As Byte
           Get
               Return _TipoApur_ApCprb
           End Get
           Set(ByVal value As Byte)
               _TipoApur_ApCprb = value
           End Set
       End Property

       Public Overridable Property MesApuracao_ApCprb() As Date
           Get
               Return _MesApuracao_ApCprb
           End Get
           Set(ByVal value As Date)
               _MesApuracao_ApCprb = value
           End Set
       End Property

       Public Overridable Property RecBruta_ApCprb() As Double
           Get
               Return _RecBruta_ApCprb
           End Get
           Set(ByVal value As Double)
               _RecBruta_ApCprb = value
           End Set
       End Property

       Public Overridable Property RecDesonerada_ApCprb() As Double
           Get
               Return _RecDesonerada_ApCprb
           End Get
           Set(ByVal value As Double)
               _RecDesonerada_ApCprb = value
           End Set
       End Property

       Public Overridable Property RecNDesonerada_ApCprb() As Double
           Get
               Return _RecNDesonerada_ApCprb
           End Get
           Set(ByVal value As Double)
               _RecNDesonerada_ApCprb = value
           End Set
       End Property

       Public Overridable Property Exclucao_ApCprb() As Double
           Get
               Return _Exclucao_ApCprb
           End Get
           Set(ByVal value As Double)
               _Exclucao_ApCprb = value
           End Set
       End Property

       Public Overridable Property BaseCalculo_ApCprb() As Double
           Get
               Return _BaseCalculo_ApCprb
           End Get
           Set(ByVal value As Double)
               _BaseCalculo_ApCprb = value
           End Set
       End Property

       Public Overridable Property ValorCPRB_ApCprb() As Double
           Get
               Return _ValorCPRB_ApCprb
           End Get
           Set(ByVal value As Double)
               _ValorCPRB_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' The getter converts the Nullable field to Byte, which throws InvalidOperationException
       ''' while the field is empty, as it is right after New(); after 2 is set, it returns 2.
       ''' </summary>
       Public Overridable Property IndSubstPatr_ApCprb() As Byte
           Get
               Return _IndSubstPatr_ApCprb
           End Get
           Set(ByVal value As Byte)
               _IndSubstPatr_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Same conversion as IndSubstPatr_ApCprb: reading throws InvalidOperationException until a
       ''' Double has been assigned.
       ''' </summary>
       Public Overridable Property PerRedContrib_ApCprb() As Double
           Get
               Return _PerRedContrib_ApCprb
           End Get
           Set(ByVal value As Double)
               _PerRedContrib_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Reads throw InvalidOperationException while the Nullable field is empty; any assigned
       ''' Double, 0 included, is returned as stored.
       ''' </summary>
       Public Overridable Property FatorPeriodo_ApCprb() As Double
           Get
               Return _FatorPeriodo_ApCprb
           End Get
           Set(ByVal value As Double)
               _FatorPeriodo_ApCprb = value
           End Set
       End Property

       Public Overridable Property DtCadastro_ApCprb() As Date
           Get
               Return _DtCadastro_ApCprb
           End Get
           Set(ByVal value As Date)
               _DtCadastro_ApCprb = value
           End Set
       End Property

       Public Overridable Property UsrCad_ApCprb() As String
           Get
               Return _UsrCad_ApCprb
           End Get
           Set(ByVal value As String)
               _UsrCad_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Reading throws InvalidOperationException until a date has been set, either here or
       ''' through the full constructor.
       ''' </summary>
       Public Overridable Property DtAlteracao_ApCprb() As Date
           Get
               Return _DtAlteracao_ApCprb
           End Get
           Set(ByVal value As Date)
               _DtAlteracao_ApCprb = value
           End Set
       End Property

       Public Overridable Property UsrAlt_ApCprb() As String
           Get
               Return _UsrAlt_ApCprb
           End Get
           Set(ByVal value As String)
               _UsrAlt_ApCprb = value
           End Set
       End Property

       Public Overridable Property Adicao_ApCprb() As Double
           Get
               Return _Adicao_ApCprb
           End Get
           Set(ByVal value As Double)
               _Adicao_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Reads throw InvalidOperationException while the field is empty; False is a stored value,
       ''' distinct from empty, and reads back as False.
       ''' </summary>
       Public Overridable Property PerRedContribAutomatico_ApCprb() As Boolean
           Get
               Return _PerRedContribAutomatico_ApCprb
           End Get
           Set(ByVal value As Boolean)
               _PerRedContribAutomatico_ApCprb = value
           End Set
       End Property

       ''' <summary>
       ''' Stays Nothing until ColumnNames is first called.
       ''' </summary>
       Private _ColumnNames As _ApuracaoCPRB.ApuracaoCPRBColumnNames
       ''' <summary>
       ''' Creates the column-names object on the first call and returns that same instance on every
       ''' later call on this object; each instance builds its own.
       ''' </summary>
       Public Function ColumnNames() As _ApuracaoCPRB.ApuracaoCPRBColumnNames
           If _ColumnNames Is Nothing Then _ColumnNames = New _ApuracaoCPRB.ApuracaoCPRBColumnNames()
           Return _ColumnNames
       End Function

   End Class
