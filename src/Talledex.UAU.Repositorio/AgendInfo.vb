' Each class here is a plain data holder for one kind of record, derives from Info, and is exposed
' to COM through an automatically generated dual interface. An instance is filled in one of two
' ways: one field at a time through its Overridable properties after the empty constructor, or all
' at once through the full constructor, which routes every argument through those same setters.
' Some fields are declared Nullable while their properties are plain value types, and those
' getters read .Value. Such a property therefore cannot be read until it has been assigned. Each
' class also returns a column-names object from ColumnNames, which creates it on the first call
' and then keeps reusing it.
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual has COM generate a class interface that supports both late binding and vtable binding
''' from the public members. Adding, removing or reordering public members changes that interface's
''' layout for early-bound COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaInfo
	Inherits Info

	''' <summary>
	''' These are the backing fields for the properties below. Strings start as Nothing, plain Date
	''' and numeric fields start at their type's zero value (DateTime.MinValue for dates), and
	''' fields marked Date? start with no value.
	''' </summary>
	Private _QuemR_Pen As String
	Private _QdoL_pen As Date
	Private _Num_pen As Int16
	Private _Desc_pen As String
	Private _QuemL_pen As String
	''' <summary>
	''' Unlike _QdoL_pen, this field is nullable. After the empty constructor it holds no value, and
	''' reading QdoR_pen fails until something assigns it.
	''' </summary>
	Private _QdoR_pen As Date?
	Private _DtPrev_pen As Date
	Private _Status_pen As Byte
	Private _ComEmail_pen As Byte
	Private _NumDoc_pen As String
	Private _Empresa_pen As Int16
	''' <summary>
	''' Both alert fields are nullable and hold separate date and time values. Each one must be
	''' assigned before its property is read.
	''' </summary>
	Private _DtAviso_pen As Date?
	Private _HrAviso_pen As Date?
	Private _CodCateg_pen As String
	Private _Obs_pen As String
	''' <summary>
	''' This field is nullable like _QdoR_pen. It only gets a value through the full constructor or
	''' the DataAtivacao_pen setter.
	''' </summary>
	Private _DataAtivacao_pen As Date?


	''' <summary>
	''' The empty constructor leaves every field at its default, so callers can fill properties one
	''' by one. The four properties backed by nullable fields must be set before anything reads
	''' them.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor takes plain DateTime for every nullable field, so an instance built
	''' here always has a value in each of them and no getter fails. Values go through the
	''' Overridable setters, so a subclass override runs during this call, before the subclass's own
	''' field initializers and constructor body.
	''' </summary>
	Public Sub New( _
	ByVal QuemR_Pen As String, _
	ByVal QdoL_pen As DateTime, _
	ByVal Num_pen As Int16, _
	ByVal Desc_pen As String, _
	ByVal QuemL_pen As String, _
	ByVal QdoR_pen As DateTime, _
	ByVal DtPrev_pen As DateTime, _
	ByVal Status_pen As Byte, _
	ByVal ComEmail_pen As Byte, _
	ByVal NumDoc_pen As String, _
	ByVal Empresa_pen As Int16, _
	ByVal DtAviso_pen As DateTime, _
	ByVal HrAviso_pen As DateTime, _
	ByVal CodCateg_pen As String, _
	ByVal Obs_pen As String, _
	ByVal DataAtivacao_pen As DateTime _
	)
		Me.QuemR_Pen = QuemR_Pen
		Me.QdoL_pen = QdoL_pen
		Me.Num_pen = Num_pen
		Me.Desc_pen = Desc_pen
		Me.QuemL_pen = QuemL_pen
		' Assigning DateTime to a DateTime? property setter widens implicitly, which is what gives
		' the nullable field a value here.
		Me.QdoR_pen = QdoR_pen
		Me.DtPrev_pen = DtPrev_pen
		Me.Status_pen = Status_pen
		Me.ComEmail_pen = ComEmail_pen
		Me.NumDoc_pen = NumDoc_pen
		Me.Empresa_pen = Empresa_pen
		Me.DtAviso_pen = DtAviso_pen
		Me.HrAviso_pen = HrAviso_pen
		Me.CodCateg_pen = CodCateg_pen
		Me.Obs_pen = Obs_pen
		Me.DataAtivacao_pen = DataAtivacao_pen
	End Sub


	Public Overridable Property QuemR_Pen() As String
		Get
			Return _QuemR_Pen
		End Get
		Set(ByVal value As String)
			_QuemR_Pen = value
		End Set
	End Property
	Public Overridable Property QdoL_pen() As Date
		Get
			Return _QdoL_pen
		End Get
		Set(ByVal value As Date)
			_QdoL_pen = value
		End Set
	End Property
	Public Overridable Property Num_pen() As Int16
		Get
			Return _Num_pen
		End Get
		Set(ByVal value As Int16)
			_Num_pen = value
		End Set
	End Property
	Public Overridable Property Desc_pen() As String
		Get
			Return _Desc_pen
		End Get
		Set(ByVal value As String)
			_Desc_pen = value
		End Set
	End Property
	Public Overridable Property QuemL_pen() As String
		Get
			Return _QuemL_pen
		End Get
		Set(ByVal value As String)
			_QuemL_pen = value
		End Set
	End Property
	''' <summary>
	''' This getter reads .Value of the nullable field, so it raises InvalidOperationException while
	''' the field is empty. The public type is plain DateTime, so callers can neither see nor set
	''' the empty state through this property.
	''' </summary>
	Public Overridable Property QdoR_pen() As DateTime
		Get
			Return _QdoR_pen.Value
		End Get
		Set(ByVal value As DateTime)
			_QdoR_pen = value
		End Set
	End Property
	Public Overridable Property DtPrev_pen() As Date
		Get
			Return _DtPrev_pen
		End Get
		Set(ByVal value As Date)
			_DtPrev_pen = value
		End Set
	End Property
	Public Overridable Property Status_pen() As Byte
		Get
			Return _Status_pen
		End Get
		Set(ByVal value As Byte)
			_Status_pen = value
		End Set
	End Property
	Public Overridable Property ComEmail_pen() As Byte
		Get
			Return _ComEmail_pen
		End Get
		Set(ByVal value As Byte)
			_ComEmail_pen = value
		End Set
	End Property
	Public Overridable Property NumDoc_pen() As String
		Get
			Return _NumDoc_pen
		End Get
		Set(ByVal value As String)
			_NumDoc_pen = value
		End Set
	End Property
	Public Overridable Property Empresa_pen() As Int16
		Get
			Return _Empresa_pen
		End Get
		Set(ByVal value As Int16)
			_Empresa_pen = value
		End Set
	End Property
	''' <summary>
	''' This property reads .Value, like QdoR_pen, and fails if DtAviso_pen was never assigned on an
	''' instance created with the empty constructor.
	''' </summary>
	Public Overridable Property DtAviso_pen() As DateTime
		Get
			Return _DtAviso_pen.Value
		End Get
		Set(ByVal value As DateTime)
			_DtAviso_pen = value
		End Set
	End Property
	''' <summary>
	''' This getter has the same rule as DtAviso_pen: assign it before reading, or construct the
	''' instance with the full constructor.
	''' </summary>
	Public Overridable Property HrAviso_pen() As DateTime
		Get
			Return _HrAviso_pen.Value
		End Get
		Set(ByVal value As DateTime)
			_HrAviso_pen = value
		End Set
	End Property
	Public Overridable Property CodCateg_pen() As String
		Get
			Return _CodCateg_pen
		End Get
		Set(ByVal value As String)
			_CodCateg_pen = value
		End Set
	End Property
	Public Overridable Property Obs_pen() As String
		Get
			Return _Obs_pen
		End Get
		Set(ByVal value As String)
			_Obs_pen = value
		End Set
	End Property
	''' <summary>
	''' This is the last nullable-backed property of the class. Its getter fails on an instance
	''' where only the empty constructor and other setters have run.
	''' </summary>
	Public Overridable Property DataAtivacao_pen() As DateTime
		Get
			Return _DataAtivacao_pen.Value
		End Get
		Set(ByVal value As DateTime)
			_DataAtivacao_pen = value
		End Set
	End Property

	''' <summary>
	''' A Static local in an instance method is kept separately for each instance. So every
	''' PendenciaInfo builds its own column-names object on its first call and returns that same
	''' object on later calls.
	''' </summary>
	Public Function ColumnNames() As _Pendencia.PendenciaColumnNames
		Static column_names As _Pendencia.PendenciaColumnNames
		' The Is Nothing test is what makes creation lazy and the object reused. Without it, every
		' call would allocate a new column-names object.
		If column_names Is Nothing Then column_names = New _Pendencia.PendenciaColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This class has the same COM exposure and shape as PendenciaInfo, but it has no nullable fields.
''' Every getter therefore returns a value even on an instance made with the empty constructor.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaObsInfo
	Inherits Info

	Private _Num_pdo As Integer
	Private _QuemRPen_pdo As String
	''' <summary>
	''' _QuemRPen_pdo, _QdoLPen_pdo and _NumPen_pdo have the same types (String, Date, Int16) as
	''' PendenciaInfo's _QuemR_Pen, _QdoL_pen and _Num_pen.
	''' </summary>
	Private _QdoLPen_pdo As Date
	Private _NumPen_pdo As Int16
	Private _UsrCad_pdo As String
	Private _Obs_pdo As String
	''' <summary>
	''' Date and DateTime are the same type in Visual Basic. That is why this Date field and its
	''' DateTime property match without conversion.
	''' </summary>
	Private _DataCad_pdo As Date
	Private _VisivelUAUweb_pdo As Byte
	Private _Tipo_pdo As Byte


	''' <summary>
	''' After this constructor, numeric and byte fields read as 0, dates read as DateTime.MinValue,
	''' and strings read as Nothing. No getter here can fail.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument is stored through its Overridable property, in the order the fields are
	''' declared.
	''' </summary>
	Public Sub New( _
	ByVal Num_pdo As Integer, _
	ByVal QuemRPen_pdo As String, _
	ByVal QdoLPen_pdo As DateTime, _
	ByVal NumPen_pdo As Int16, _
	ByVal UsrCad_pdo As String, _
	ByVal Obs_pdo As String, _
	ByVal DataCad_pdo As DateTime, _
	ByVal VisivelUAUweb_pdo As Byte, _
	ByVal Tipo_pdo As Byte _
	)
		Me.Num_pdo = Num_pdo
		Me.QuemRPen_pdo = QuemRPen_pdo
		Me.QdoLPen_pdo = QdoLPen_pdo
		Me.NumPen_pdo = NumPen_pdo
		Me.UsrCad_pdo = UsrCad_pdo
		Me.Obs_pdo = Obs_pdo
		Me.DataCad_pdo = DataCad_pdo
		Me.VisivelUAUweb_pdo = VisivelUAUweb_pdo
		Me.Tipo_pdo = Tipo_pdo
	End Sub


	Public Overridable Property Num_pdo() As Integer
		Get
			Return _Num_pdo
		End Get
		Set(ByVal value As Integer)
			_Num_pdo = value
		End Set
	End Property
	Public Overridable Property QuemRPen_pdo() As String
		Get
			Return _QuemRPen_pdo
		End Get
		Set(ByVal value As String)
			_QuemRPen_pdo = value
		End Set
	End Property
	Public Overridable Property QdoLPen_pdo() As Date
		Get
			Return _QdoLPen_pdo
		End Get
		Set(ByVal value As Date)
			_QdoLPen_pdo = value
		End Set
	End Property
	Public Overridable Property NumPen_pdo() As Int16
		Get
			Return _NumPen_pdo
		End Get
		Set(ByVal value As Int16)
			_NumPen_pdo = value
		End Set
	End Property
	Public Overridable Property UsrCad_pdo() As String
		Get
			Return _UsrCad_pdo
		End Get
		Set(ByVal value As String)
			_UsrCad_pdo = value
		End Set
	End Property
	Public Overridable Property Obs_pdo() As String
		Get
			Return _Obs_pdo
		End Get
		Set(ByVal value As String)
			_Obs_pdo = value
		End Set
	End Property
	Public Overridable Property DataCad_pdo() As DateTime
		Get
			Return _DataCad_pdo
		End Get
		Set(ByVal value As DateTime)
			_DataCad_pdo = value
		End Set
	End Property
	Public Overridable Property VisivelUAUweb_pdo() As Byte
		Get
			Return _VisivelUAUweb_pdo
		End Get
		Set(ByVal value As Byte)
			_VisivelUAUweb_pdo = value
		End Set
	End Property
	Public Overridable Property Tipo_pdo() As Byte
		Get
			Return _Tipo_pdo
		End Get
		Set(ByVal value As Byte)
			_Tipo_pdo = value
		End Set
	End Property

	''' <summary>
	''' As in PendenciaInfo, this returns the instance's own lazily created column-names object,
	''' holding it in a Static local.
	''' </summary>
	Public Function ColumnNames() As _PendenciaObs.PendenciaObsColumnNames
		Static column_names As _PendenciaObs.PendenciaObsColumnNames
		If column_names Is Nothing Then column_names = New _PendenciaObs.PendenciaObsColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This is a plain holder for seven values, with no nullable fields. Any property can be read
''' straight after the empty constructor.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaPassoWorkflowPendRespostasInfo
	Inherits Info

	''' <summary>
	''' The two Integer identifiers come first, then an Int16 and a Byte. The Byte field holds 0 to
	''' 255 and the Int16 field holds -32768 to 32767, and the setters do no range checks of their
	''' own.
	''' </summary>
	Private _NumResp_ppwpr As Integer
	Private _NumVtwf_ppwpr As Integer
	Private _NumPasso_ppwpr As Int16
	Private _TipoResp_ppwpr As Byte
	Private _QuemRPen_ppwpr As String
	''' <summary>
	''' The three Pen fields repeat the String, Date, Int16 triple also found in PendenciaObsInfo.
	''' </summary>
	Private _QdoLPen_ppwpr As Date
	Private _NumPen_ppwpr As Int16


	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor stores every argument through the Overridable setters. A subclass
	''' overriding any of them sees the call during construction.
	''' </summary>
	Public Sub New( _
	ByVal NumResp_ppwpr As Integer, _
	ByVal NumVtwf_ppwpr As Integer, _
	ByVal NumPasso_ppwpr As Int16, _
	ByVal TipoResp_ppwpr As Byte, _
	ByVal QuemRPen_ppwpr As String, _
	ByVal QdoLPen_ppwpr As DateTime, _
	ByVal NumPen_ppwpr As Int16 _
	)
		Me.NumResp_ppwpr = NumResp_ppwpr
		Me.NumVtwf_ppwpr = NumVtwf_ppwpr
		Me.NumPasso_ppwpr = NumPasso_ppwpr
		Me.TipoResp_ppwpr = TipoResp_ppwpr
		Me.QuemRPen_ppwpr = QuemRPen_ppwpr
		Me.QdoLPen_ppwpr = QdoLPen_ppwpr
		Me.NumPen_ppwpr = NumPen_ppwpr
	End Sub


	Public Overridable Property NumResp_ppwpr() As Integer
		Get
			Return _NumResp_ppwpr
		End Get
		Set(ByVal value As Integer)
			_NumResp_ppwpr = value
		End Set
	End Property
	Public Overridable Property NumVtwf_ppwpr() As Integer
		Get
			Return _NumVtwf_ppwpr
		End Get
		Set(ByVal value As Integer)
			_NumVtwf_ppwpr = value
		End Set
	End Property
	Public Overridable Property NumPasso_ppwpr() As Int16
		Get
			Return _NumPasso_ppwpr
		End Get
		Set(ByVal value As Int16)
			_NumPasso_ppwpr = value
		End Set
	End Property
	Public Overridable Property TipoResp_ppwpr() As Byte
		Get
			Return _TipoResp_ppwpr
		End Get
		Set(ByVal value As Byte)
			_TipoResp_ppwpr = value
		End Set
	End Property
	Public Overridable Property QuemRPen_ppwpr() As String
		Get
			Return _QuemRPen_ppwpr
		End Get
		Set(ByVal value As String)
			_QuemRPen_ppwpr = value
		End Set
	End Property
	Public Overridable Property QdoLPen_ppwpr() As Date
		Get
			Return _QdoLPen_ppwpr
		End Get
		Set(ByVal value As Date)
			_QdoLPen_ppwpr = value
		End Set
	End Property
	Public Overridable Property NumPen_ppwpr() As Int16
		Get
			Return _NumPen_ppwpr
		End Get
		Set(ByVal value As Int16)
			_NumPen_ppwpr = value
		End Set
	End Property

	''' <summary>
	''' The lazily created column-names object is kept for this instance and reused on later calls.
	''' </summary>
	Public Function ColumnNames() As _PendenciaPassoWorkflowPendRespostas.PendenciaPassoWorkflowPendRespostasColumnNames
		Static column_names As _PendenciaPassoWorkflowPendRespostas.PendenciaPassoWorkflowPendRespostasColumnNames
		If column_names Is Nothing Then column_names = New _PendenciaPassoWorkflowPendRespostas.PendenciaPassoWorkflowPendRespostasColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This class holds six values, and unlike PendenciaInfo its alert date and time are not nullable.
''' Unset alerts therefore read as DateTime.MinValue instead of failing.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenTempInfo
	Inherits Info

	''' <summary>
	''' Cont_Pent is the only Integer here. The remaining fields are strings, dates and a Byte.
	''' </summary>
	Private _Cont_Pent As Integer
	Private _QuemR_pent As String
	''' <summary>
	''' Date and time are kept in two separate DateTime fields, as in PendenciaInfo. Nothing here
	''' combines them, so each one keeps whatever full DateTime the caller passed.
	''' </summary>
	Private _DtAviso_pent As Date
	Private _HrAviso_pent As Date
	Private _Desc_pent As String
	Private _Status_pent As Byte


	''' <summary>
	''' The empty constructor leaves strings as Nothing, dates at DateTime.MinValue and numbers at
	''' 0.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Every argument is copied through its property, so Overridable setters in a subclass run
	''' here.
	''' </summary>
	Public Sub New( _
	ByVal Cont_Pent As Integer, _
	ByVal QuemR_pent As String, _
	ByVal DtAviso_pent As DateTime, _
	ByVal HrAviso_pent As DateTime, _
	ByVal Desc_pent As String, _
	ByVal Status_pent As Byte _
	)
		Me.Cont_Pent = Cont_Pent
		Me.QuemR_pent = QuemR_pent
		Me.DtAviso_pent = DtAviso_pent
		Me.HrAviso_pent = HrAviso_pent
		Me.Desc_pent = Desc_pent
		Me.Status_pent = Status_pent
	End Sub


	Public Overridable Property Cont_Pent() As Integer
		Get
			Return _Cont_Pent
		End Get
		Set(ByVal value As Integer)
			_Cont_Pent = value
		End Set
	End Property
	Public Overridable Property QuemR_pent() As String
		Get
			Return _QuemR_pent
		End Get
		Set(ByVal value As String)
			_QuemR_pent = value
		End Set
	End Property
	Public Overridable Property DtAviso_pent() As DateTime
		Get
			Return _DtAviso_pent
		End Get
		Set(ByVal value As DateTime)
			_DtAviso_pent = value
		End Set
	End Property
	Public Overridable Property HrAviso_pent() As DateTime
		Get
			Return _HrAviso_pent
		End Get
		Set(ByVal value As DateTime)
			_HrAviso_pent = value
		End Set
	End Property
	Public Overridable Property Desc_pent() As String
		Get
			Return _Desc_pent
		End Get
		Set(ByVal value As String)
			_Desc_pent = value
		End Set
	End Property
	Public Overridable Property Status_pent() As Byte
		Get
			Return _Status_pent
		End Get
		Set(ByVal value As Byte)
			_Status_pent = value
		End Set
	End Property

	''' <summary>
	''' This returns this instance's cached column-names object and creates it on the first call.
	''' </summary>
	Public Function ColumnNames() As _PendenTemp.PendenTempColumnNames
		Static column_names As _PendenTemp.PendenTempColumnNames
		If column_names Is Nothing Then column_names = New _PendenTemp.PendenTempColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' Every field in this class is a value type or string, none nullable. Reads are always safe after
''' the empty constructor.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PergFormularioInfo
	Inherits Info

	''' <summary>
	''' Both keys are Int16. Ordem_PergForm is also Int16, and the three Byte fields hold 0 to 255.
	''' </summary>
	Private _Num_PergForm As Int16
	Private _NumForm_PergForm As Int16
	Private _Descr_PergForm As String
	Private _TipoResp_PergForm As Byte
	Private _TipoObjeto_PergForm As Byte
	Private _NumColunas_PergForm As Byte
	Private _Ordem_PergForm As Int16


	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor stores all seven values through the setters, in declaration order.
	''' </summary>
	Public Sub New( _
	ByVal Num_PergForm As Int16, _
	ByVal NumForm_PergForm As Int16, _
	ByVal Descr_PergForm As String, _
	ByVal TipoResp_PergForm As Byte, _
	ByVal TipoObjeto_PergForm As Byte, _
	ByVal NumColunas_PergForm As Byte, _
	ByVal Ordem_PergForm As Int16 _
	)
		Me.Num_PergForm = Num_PergForm
		Me.NumForm_PergForm = NumForm_PergForm
		Me.Descr_PergForm = Descr_PergForm
		Me.TipoResp_PergForm = TipoResp_PergForm
		Me.TipoObjeto_PergForm = TipoObjeto_PergForm
		Me.NumColunas_PergForm = NumColunas_PergForm
		Me.Ordem_PergForm = Ordem_PergForm
	End Sub


	Public Overridable Property Num_PergForm() As Int16
		Get
			Return _Num_PergForm
		End Get
		Set(ByVal value As Int16)
			_Num_PergForm = value
		End Set
	End Property
	Public Overridable Property NumForm_PergForm() As Int16
		Get
			Return _NumForm_PergForm
		End Get
		Set(ByVal value As Int16)
			_NumForm_PergForm = value
		End Set
	End Property
	Public Overridable Property Descr_PergForm() As String
		Get
			Return _Descr_PergForm
		End Get
		Set(ByVal value As String)
			_Descr_PergForm = value
		End Set
	End Property
	Public Overridable Property TipoResp_PergForm() As Byte
		Get
			Return _TipoResp_PergForm
		End Get
		Set(ByVal value As Byte)
			_TipoResp_PergForm = value
		End Set
	End Property
	Public Overridable Property TipoObjeto_PergForm() As Byte
		Get
			Return _TipoObjeto_PergForm
		End Get
		Set(ByVal value As Byte)
			_TipoObjeto_PergForm = value
		End Set
	End Property
	Public Overridable Property NumColunas_PergForm() As Byte
		Get
			Return _NumColunas_PergForm
		End Get
		Set(ByVal value As Byte)
			_NumColunas_PergForm = value
		End Set
	End Property
	Public Overridable Property Ordem_PergForm() As Int16
		Get
			Return _Ordem_PergForm
		End Get
		Set(ByVal value As Int16)
			_Ordem_PergForm = value
		End Set
	End Property

	''' <summary>
	''' The column-names object is lazily created and then kept for the life of this instance.
	''' </summary>
	Public Function ColumnNames() As _PergFormulario.PergFormularioColumnNames
		Static column_names As _PergFormulario.PergFormularioColumnNames
		If column_names Is Nothing Then column_names = New _PergFormulario.PergFormularioColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' Two of this class's fields are nullable while their properties are plain types, so TipoResp_Perg
''' and DataAlt_Perg must be assigned before they are read.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PerguntasInfo
	Inherits Info

	Private _Num_Perg As Int16
	Private _Descr_Perg As String
	''' <summary>
	''' TipoResp is stored as Int16? here but as Byte in PergFormularioInfo. The wider type means
	''' values above 255 are accepted.
	''' </summary>
	Private _TipoResp_Perg As Int16?
	Private _DataCad_Perg As DateTime
	Private _UsrCad_Perg As String
	''' <summary>
	''' _DataAlt_Perg is nullable while _DataCad_Perg is not. After the empty constructor,
	''' DataCad_Perg reads as DateTime.MinValue but DataAlt_Perg fails.
	''' </summary>
	Private _DataAlt_Perg As Date?
	Private _UsrAlt_Perg As String


	Public Sub New()
	End Sub

	''' <summary>
	''' Taking plain Int16 and DateTime for the nullable fields means an instance built here always
	''' has values in both.
	''' </summary>
	Public Sub New( _
	ByVal Num_Perg As Int16, _
	ByVal Descr_Perg As String, _
	ByVal TipoResp_Perg As Int16, _
	ByVal DataCad_Perg As DateTime, _
	ByVal UsrCad_Perg As String, _
	ByVal DataAlt_Perg As DateTime, _
	ByVal UsrAlt_Perg As String _
	)
		Me.Num_Perg = Num_Perg
		Me.Descr_Perg = Descr_Perg
		' An Int16 argument widens implicitly into the Int16? field, so after this line
		' TipoResp_Perg can be read.
		Me.TipoResp_Perg = TipoResp_Perg
		Me.DataCad_Perg = DataCad_Perg
		Me.UsrCad_Perg = UsrCad_Perg
		Me.DataAlt_Perg = DataAlt_Perg
		Me.UsrAlt_Perg = UsrAlt_Perg
	End Sub


	Public Overridable Property Num_Perg() As Int16
		Get
			Return _Num_Perg
		End Get
		Set(ByVal value As Int16)
			_Num_Perg = value
		End Set
	End Property
	Public Overridable Property Descr_Perg() As String
		Get
			Return _Descr_Perg
		End Get
		Set(ByVal value As String)
			_Descr_Perg = value
		End Set
	End Property
	''' <summary>
	''' This reads .Value, so reading TipoResp_Perg on an instance where it was never set raises
	''' InvalidOperationException.
	''' </summary>
	Public Overridable Property TipoResp_Perg() As Int16
		Get
			Return _TipoResp_Perg.Value
		End Get
		Set(ByVal value As Int16)
			_TipoResp_Perg = value
		End Set
	End Property
	Public Overridable Property DataCad_Perg() As DateTime
		Get
			Return _DataCad_Perg
		End Get
		Set(ByVal value As DateTime)
			_DataCad_Perg = value
		End Set
	End Property
	Public Overridable Property UsrCad_Perg() As String
		Get
			Return _UsrCad_Perg
		End Get
		Set(ByVal value As String)
			_UsrCad_Perg = value
		End Set
	End Property
	''' <summary>
	''' DataAlt_Perg follows the same rule as TipoResp_Perg: it fails when read before assignment.
	''' </summary>
	Public Overridable Property DataAlt_Perg() As DateTime
		Get
			Return _DataAlt_Perg.Value
		End Get
		Set(ByVal value As DateTime)
			_DataAlt_Perg = value
		End Set
	End Property
	Public Overridable Property UsrAlt_Perg() As String
		Get
			Return _UsrAlt_Perg
		End Get
		Set(ByVal value As String)
			_UsrAlt_Perg = value
		End Set
	End Property

	''' <summary>
	''' The column-names object is created once per instance and then returned on every call.
	''' </summary>
	Public Function ColumnNames() As _Perguntas.PerguntasColumnNames
		Static column_names As _Perguntas.PerguntasColumnNames
		If column_names Is Nothing Then column_names = New _Perguntas.PerguntasColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This class holds five values, including one nullable Double behind a plain Double property.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PeriodoSetInfo
	Inherits Info

	Private _NumCatSet_Per As Integer
	Private _Mes_Per As Date
	''' <summary>
	''' _Valor_Per is a binary floating-point Double. Values like 0.1 are stored approximately, and
	''' summing many of them can drift slightly from the decimal result.
	''' </summary>
	Private _Valor_Per As Double
	Private _NumBloco_Per As Integer
	''' <summary>
	''' _Porc_Per is nullable, so it starts empty after the empty constructor, while _Valor_Per
	''' starts at 0.
	''' </summary>
	Private _Porc_Per As Double?


	Public Sub New()
	End Sub

	''' <summary>
	''' Porc_Per arrives as a plain Double, so the full constructor always leaves _Porc_Per with a
	''' value.
	''' </summary>
	Public Sub New( _
	ByVal NumCatSet_Per As Integer, _
	ByVal Mes_Per As DateTime, _
	ByVal Valor_Per As Double, _
	ByVal NumBloco_Per As Integer, _
	ByVal Porc_Per As Double _
	)
		Me.NumCatSet_Per = NumCatSet_Per
		Me.Mes_Per = Mes_Per
		Me.Valor_Per = Valor_Per
		Me.NumBloco_Per = NumBloco_Per
		Me.Porc_Per = Porc_Per
	End Sub


	Public Overridable Property NumCatSet_Per() As Integer
		Get
			Return _NumCatSet_Per
		End Get
		Set(ByVal value As Integer)
			_NumCatSet_Per = value
		End Set
	End Property
	Public Overridable Property Mes_Per() As Date
		Get
			Return _Mes_Per
		End Get
		Set(ByVal value As Date)
			_Mes_Per = value
		End Set
	End Property
	Public Overridable Property Valor_Per() As Double
		Get
			Return _Valor_Per
		End Get
		Set(ByVal value As Double)
			_Valor_Per = value
		End Set
	End Property
	Public Overridable Property NumBloco_Per() As Integer
		Get
			Return _NumBloco_Per
		End Get
		Set(ByVal value As Integer)
			_NumBloco_Per = value
		End Set
	End Property
	''' <summary>
	''' This property reads .Value, so it fails when Porc_Per has never been set. For example, new
	''' PeriodoSetInfo() followed by reading Porc_Per raises InvalidOperationException, while
	''' Valor_Per returns 0.
	''' </summary>
	Public Overridable Property Porc_Per() As Double
		Get
			Return _Porc_Per.Value
		End Get
		Set(ByVal value As Double)
			_Porc_Per = value
		End Set
	End Property

	''' <summary>
	''' This returns the per-instance, lazily created column-names object.
	''' </summary>
	Public Function ColumnNames() As _PeriodoSet.PeriodoSetColumnNames
		Static column_names As _PeriodoSet.PeriodoSetColumnNames
		If column_names Is Nothing Then column_names = New _PeriodoSet.PeriodoSetColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This class holds eight values, with no nullable fields, so every property is readable right
''' after the empty constructor.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PermAcessoEstrutConsInfo
	Inherits Info

	Private _Usuario_paetc As String
	Private _NumPasta_paetc As Integer
	Private _TipoPasta_paetc As Byte
	Private _NumEtc_paetc As Integer
	Private _IntExtEstrut_paetc As Byte
	Private _IntExtPasta_paetc As Byte
	Private _UsrCad_paetc As String
	''' <summary>
	''' This field is declared as DateTime and is the only date in the class. It reads as
	''' DateTime.MinValue until it is set.
	''' </summary>
	Private _DataCad_paetc As DateTime


	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor assigns all eight values through the Overridable properties.
	''' </summary>
	Public Sub New( _
	ByVal Usuario_paetc As String, _
	ByVal NumPasta_paetc As Integer, _
	ByVal TipoPasta_paetc As Byte, _
	ByVal NumEtc_paetc As Integer, _
	ByVal IntExtEstrut_paetc As Byte, _
	ByVal IntExtPasta_paetc As Byte, _
	ByVal UsrCad_paetc As String, _
	ByVal DataCad_paetc As DateTime _
	)
		Me.Usuario_paetc = Usuario_paetc
		Me.NumPasta_paetc = NumPasta_paetc
		Me.TipoPasta_paetc = TipoPasta_paetc
		Me.NumEtc_paetc = NumEtc_paetc
		Me.IntExtEstrut_paetc = IntExtEstrut_paetc
		Me.IntExtPasta_paetc = IntExtPasta_paetc
		Me.UsrCad_paetc = UsrCad_paetc
		Me.DataCad_paetc = DataCad_paetc
	End Sub


	Public Overridable Property Usuario_paetc() As String
		Get
			Return _Usuario_paetc
		End Get
		Set(ByVal value As String)
			_Usuario_paetc = value
		End Set
	End Property
	Public Overridable Property NumPasta_paetc() As Integer
		Get
			Return _NumPasta_paetc
		End Get
		Set(ByVal value As Integer)
			_NumPasta_paetc = value
		End Set
	End Property
	Public Overridable Property TipoPasta_paetc() As Byte
		Get
			Return _TipoPasta_paetc
		End Get
		Set(ByVal value As Byte)
			_TipoPasta_paetc = value
		End Set
	End Property
	Public Overridable Property NumEtc_paetc() As Integer
		Get
			Return _NumEtc_paetc
		End Get
		Set(ByVal value As Integer)
			_NumEtc_paetc = value
		End Set
	End Property
	Public Overridable Property IntExtEstrut_paetc() As Byte
		Get
			Return _IntExtEstrut_paetc
		End Get
		Set(ByVal value As Byte)
			_IntExtEstrut_paetc = value
		End Set
	End Property
	Public Overridable Property IntExtPasta_paetc() As Byte
		Get
			Return _IntExtPasta_paetc
		End Get
		Set(ByVal value As Byte)
			_IntExtPasta_paetc = value
		End Set
	End Property
	Public Overridable Property UsrCad_paetc() As String
		Get
			Return _UsrCad_paetc
		End Get
		Set(ByVal value As String)
			_UsrCad_paetc = value
		End Set
	End Property
	Public Overridable Property DataCad_paetc() As DateTime
		Get
			Return _DataCad_paetc
		End Get
		Set(ByVal value As DateTime)
			_DataCad_paetc = value
		End Set
	End Property

	''' <summary>
	''' The column-names object is created on the first call and reused by this instance afterwards.
	''' </summary>
	Public Function ColumnNames() As _PermAcessoEstrutCons.PermAcessoEstrutConsColumnNames
		Static column_names As _PermAcessoEstrutCons.PermAcessoEstrutConsColumnNames
		If column_names Is Nothing Then column_names = New _PermAcessoEstrutCons.PermAcessoEstrutConsColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' Unlike the other classes here, this one declares its fields Protected. Subclasses can read and
''' write them directly and bypass the Overridable properties.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PersoCapInfo
	Inherits Info

	''' <summary>
	''' Because these fields are Protected, code in a subclass that writes _Anexos_Per directly can
	''' leave it empty, and reading Anexos_Per then fails.
	''' </summary>
	Protected _Empresa_per As Int16
	Protected _Cap_per As String
	Protected _ProvReal_per As String
	Protected _Etapa_per As String
	Protected _CredDeb_per As String
	Protected _EspObrBcoFor_per As String
	Protected _Compl_per As String
	Protected _HistPadrao_per As String
	''' <summary>
	''' _Anexos_Per is the only nullable field in this class. It stays empty until the constructor,
	''' the property or a subclass assigns it.
	''' </summary>
	Protected _Anexos_Per As Byte?
	Protected _Ano_Per As Int16
	''' <summary>
	''' _CodId_per is Int64, the widest key in this file. _Empresa_per and _Ano_Per are Int16, so
	''' they hold at most 32767.
	''' </summary>
	Protected _CodId_per As Int64


	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor takes a plain Byte for Anexos_Per, so an instance built this way always
	''' has a value there.
	''' </summary>
	Public Sub New( _
	ByVal Empresa_per As Int16, _
	ByVal Cap_per As String, _
	ByVal ProvReal_per As String, _
	ByVal Etapa_per As String, _
	ByVal CredDeb_per As String, _
	ByVal EspObrBcoFor_per As String, _
	ByVal Compl_per As String, _
	ByVal HistPadrao_per As String, _
	ByVal Anexos_Per As Byte, _
	ByVal Ano_Per As Int16, _
	ByVal CodId_per As Int64 _
	)
		Me.Empresa_per = Empresa_per
		Me.Cap_per = Cap_per
		Me.ProvReal_per = ProvReal_per
		Me.Etapa_per = Etapa_per
		Me.CredDeb_per = CredDeb_per
		Me.EspObrBcoFor_per = EspObrBcoFor_per
		Me.Compl_per = Compl_per
		Me.HistPadrao_per = HistPadrao_per
		Me.Anexos_Per = Anexos_Per
		Me.Ano_Per = Ano_Per
		Me.CodId_per = CodId_per
	End Sub


	Public Overridable Property Empresa_per() As Int16
		Get
			Return _Empresa_per
		End Get
		Set(ByVal value As Int16)
			_Empresa_per = value
		End Set
	End Property
	Public Overridable Property Cap_per() As String
		Get
			Return _Cap_per
		End Get
		Set(ByVal value As String)
			_Cap_per = value
		End Set
	End Property
	Public Overridable Property ProvReal_per() As String
		Get
			Return _ProvReal_per
		End Get
		Set(ByVal value As String)
			_ProvReal_per = value
		End Set
	End Property
	Public Overridable Property Etapa_per() As String
		Get
			Return _Etapa_per
		End Get
		Set(ByVal value As String)
			_Etapa_per = value
		End Set
	End Property
	Public Overridable Property CredDeb_per() As String
		Get
			Return _CredDeb_per
		End Get
		Set(ByVal value As String)
			_CredDeb_per = value
		End Set
	End Property
	Public Overridable Property EspObrBcoFor_per() As String
		Get
			Return _EspObrBcoFor_per
		End Get
		Set(ByVal value As String)
			_EspObrBcoFor_per = value
		End Set
	End Property
	Public Overridable Property Compl_per() As String
		Get
			Return _Compl_per
		End Get
		Set(ByVal value As String)
			_Compl_per = value
		End Set
	End Property
	Public Overridable Property HistPadrao_per() As String
		Get
			Return _HistPadrao_per
		End Get
		Set(ByVal value As String)
			_HistPadrao_per = value
		End Set
	End Property
	''' <summary>
	''' This reads .Value of _Anexos_Per, so it raises InvalidOperationException while that field is
	''' empty.
	''' </summary>
	Public Overridable Property Anexos_Per() As Byte
		Get
			Return _Anexos_Per.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_Per = value
		End Set
	End Property
	Public Overridable Property Ano_Per() As Int16
		Get
			Return _Ano_Per
		End Get
		Set(ByVal value As Int16)
			_Ano_Per = value
		End Set
	End Property
	Public Overridable Property CodId_per() As Int64
		Get
			Return _CodId_per
		End Get
		Set(ByVal value As Int64)
			_CodId_per = value
		End Set
	End Property

	''' <summary>
	''' A separate column-names object is kept for each instance and created on the first call.
	''' </summary>
	Public Function ColumnNames() As _PersoCap.PersoCapColumnNames
		Static column_names As _PersoCap.PersoCapColumnNames
		If column_names Is Nothing Then column_names = New _PersoCap.PersoCapColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' This class holds eight values with no nullable fields. Every getter returns a value after the
''' empty constructor.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesBancoInfo
	Inherits Info

	Private _Pes_pcb As Integer
	Private _Banco_pcb As Int16
	Private _Agencia_pcb As String
	Private _Conta_pcb As String
	Private _Padrao_pcb As Byte
	Private _NomeAg_pcb As String
	Private _TipoConta_pcb As Byte
	''' <summary>
	''' _DebitoAutomatico_pcb is a Boolean, while _Padrao_pcb and _TipoConta_pcb are Bytes. The Byte
	''' fields can hold any value from 0 to 255, not just two states.
	''' </summary>
	Private _DebitoAutomatico_pcb As Boolean


	Public Sub New()
	End Sub

	''' <summary>
	''' Each argument is stored through its property, so subclass overrides of these setters run
	''' during construction.
	''' </summary>
	Public Sub New( _
	ByVal Pes_pcb As Integer, _
	ByVal Banco_pcb As Int16, _
	ByVal Agencia_pcb As String, _
	ByVal Conta_pcb As String, _
	ByVal Padrao_pcb As Byte, _
	ByVal NomeAg_pcb As String, _
	ByVal TipoConta_pcb As Byte, _
	ByVal DebitoAutomatico_pcb As Boolean _
	)
		Me.Pes_pcb = Pes_pcb
		Me.Banco_pcb = Banco_pcb
		Me.Agencia_pcb = Agencia_pcb
		Me.Conta_pcb = Conta_pcb
		Me.Padrao_pcb = Padrao_pcb
		Me.NomeAg_pcb = NomeAg_pcb
		Me.TipoConta_pcb = TipoConta_pcb
		Me.DebitoAutomatico_pcb = DebitoAutomatico_pcb
	End Sub


	Public Overridable Property Pes_pcb() As Integer
		Get
			Return _Pes_pcb
		End Get
		Set(ByVal value As Integer)
			_Pes_pcb = value
		End Set
	End Property
	Public Overridable Property Banco_pcb() As Int16
		Get
			Return _Banco_pcb
		End Get
		Set(ByVal value As Int16)
			_Banco_pcb = value
		End Set
	End Property
	Public Overridable Property Agencia_pcb() As String
		Get
			Return _Agencia_pcb
		End Get
		Set(ByVal value As String)
			_Agencia_pcb = value
		End Set
	End Property
	Public Overridable Property Conta_pcb() As String
		Get
			Return _Conta_pcb
		End Get
		Set(ByVal value As String)
			_Conta_pcb = value
		End Set
	End Property
	Public Overridable Property Padrao_pcb() As Byte
		Get
			Return _Padrao_pcb
		End Get
		Set(ByVal value As Byte)
			_Padrao_pcb = value
		End Set
	End Property
	Public Overridable Property NomeAg_pcb() As String
		Get
			Return _NomeAg_pcb
		End Get
		Set(ByVal value As String)
			_NomeAg_pcb = value
		End Set
	End Property
	Public Overridable Property TipoConta_pcb() As Byte
		Get
			Return _TipoConta_pcb
		End Get
		Set(ByVal value As Byte)
			_TipoConta_pcb = value
		End Set
	End Property
	Public Overridable Property DebitoAutomatico_pcb() As Boolean
		Get
			Return _DebitoAutomatico_pcb
		End Get
		Set(ByVal value As Boolean)
			_DebitoAutomatico_pcb = value
		End Set
	End Property

	''' <summary>
	''' This returns the column-names object cached in this instance's Static local and creates it
	''' on first use.
	''' </summary>
	Public Function ColumnNames() As _PesBanco.PesBancoColumnNames
		Static column_names As _PesBanco.PesBancoColumnNames
		If column_names Is Nothing Then column_names = New _PesBanco.PesBancoColumnNames()
		Return column_names
	End Function
End Class

''' <summary>
''' Three of this class's eight fields are nullable behind plain-typed properties. Tipo_pb, Valor_pb
''' and Anexos_pb must be set before they are read.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesBemInfo
	Inherits Info

	Private _Cod_pb As Integer
	Private _Seq_pb As Byte
	Private _Descr_pb As String
	''' <summary>
	''' _Tipo_pb, _Valor_pb and _Anexos_pb start empty after the empty constructor. _Seq_pb starts
	''' at 0, and _Cod_pb starts at 0 too.
	''' </summary>
	Private _Tipo_pb As Byte?
	Private _Valor_pb As Double?
	Private _Moeda_pb As String
	Private _Codigo_pb As String
	Private _Anexos_pb As Byte?


	Public Sub New()
	End Sub

	''' <summary>
	''' The full constructor takes plain Byte and Double for the nullable fields, so every getter
	''' succeeds on an instance built here.
	''' </summary>
	Public Sub New( _
	ByVal Cod_pb As Integer, _
	ByVal Seq_pb As Byte, _
	ByVal Descr_pb As String, _
	ByVal Tipo_pb As Byte, _
	ByVal Valor_pb As Double, _
	ByVal Moeda_pb As String, _
	ByVal Codigo_pb As String, _
	ByVal Anexos_pb As Byte _
	)
		Me.Cod_pb = Cod_pb
		Me.Seq_pb = Seq_pb
		Me.Descr_pb = Descr_pb
		Me.Tipo_pb = Tipo_pb
		Me.Valor_pb = Valor_pb
		Me.Moeda_pb = Moeda_pb
		Me.Codigo_pb = Codigo_pb
		Me.Anexos_pb = Anexos_pb
	End Sub


	Public Overridable Property Cod_pb() As Integer
		Get
			Return _Cod_pb
		End Get
		Set(ByVal value As Integer)
			_Cod_pb = value
		End Set
	End Property
	Public Overridable Property Seq_pb() As Byte
		Get
			Return _Seq_pb
		End Get
		Set(ByVal value As Byte)
			_Seq_pb = value
		End Set
	End Property
	Public Overridable Property Descr_pb() As String
		Get
			Return _Descr_pb
		End Get
		Set(ByVal value As String)
			_Descr_pb = value
		End Set
	End Property
	''' <summary>
	''' This reads .Value, so it fails on an instance where Tipo_pb was never assigned.
	''' </summary>
	Public Overridable Property Tipo_pb() As Byte
		Get
			Return _Tipo_pb.Value
		End Get
		Set(ByVal value As Byte)
			_Tipo_pb = value
		End Set
	End Property
	''' <summary>
	''' Valor_pb is a Double stored approximately in binary. Like Tipo_pb, it raises
	''' InvalidOperationException if read while still empty.
	''' </summary>
	Public Overridable Property Valor_pb() As Double
		Get
			Return _Valor_pb.Value
		End Get
		Set(ByVal value As Double)
			_Valor_pb = value
		End Set
	End Property
	Public Overridable Property Moeda_pb() As String
		Get
			Return _Moeda_pb
		End Get
		Set(ByVal value As String)
			_Moeda_pb = value
		End Set
	End Property
	Public Overridable Property Codigo_pb() As String
		Get
			Return _Codigo_pb
		End Get
		Set(ByVal value As String)
			_Codigo_pb = value
		End Set
	End Property
	''' <summary>
	''' This is the third nullable-backed getter in the class and follows the same rule: assign it
	''' before reading.
	''' </summary>
	Public Overridable Property Anexos_pb() As Byte
		Get
			Return _Anexos_pb.Value
		End Get
		Set(ByVal value As Byte)
			_Anexos_pb = value
		End Set
	End Property

	''' <summary>
	''' Each instance lazily creates its own column-names object and returns it on every later call.
	''' </summary>
	Public Function ColumnNames() As _PesBem.PesBemColumnNames
		Static column_names As _PesBem.PesBemColumnNames
		If column_names Is Nothing Then column_names = New _PesBem.PesBemColumnNames()
		Return column_names
	End Function
End Class
