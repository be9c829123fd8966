' Carries one record of fifteen values (a Short, a Boolean, a Byte, ten strings, and three values
' with date or company meaning) as a COM-visible object derived from Info. Two fields are nullable
' and exposed as plain types: Empresa_cpe and DataAlt_cpe. Their getters require a prior
' assignment, whereas DataCad_cpe is a plain DateTime and always returns something. The
' fifteen-argument constructor fills every field through the setters. The parameterless
' constructor leaves the two nullable fields empty. The fields are Protected, so subclasses may
' read or change them without the properties.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ConfigPadraoEmailInfo
    Inherits Info

    ''' <summary>
    ''' A Short, so values outside -32768 to 32767 cannot be stored and must be rejected or narrowed
    ''' by the caller.
    ''' </summary>
    Protected _Num_cpe As Short
    Protected _AssuntoPadrao_cpe As String
    Protected _CorpoEmailPadrao_cpe As String
    Protected _UsrAlt_cpe As String
    Protected _UsrCad_cpe As String
    ''' <summary>
    ''' Empty on a default-constructed object. Reading Empresa_cpe before assigning it throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected _Empresa_cpe As Nullable(Of Short)
    Protected _Obra_cpe As String
    ''' <summary>
    ''' A plain Boolean that reads False when never assigned.
    ''' </summary>
    Protected _Principal_cpe As Boolean
    Protected _TipoEmail_cpe As Byte
    Protected _Descr_cpe As String
    ''' <summary>
    ''' Not nullable, unlike DataAlt_cpe. If never assigned, it reads as the DateTime default value
    ''' rather than throwing.
    ''' </summary>
    Protected _DataCad_cpe As DateTime
    ''' <summary>
    ''' Empty until assigned, so DataAlt_cpe's getter throws on a default-constructed object.
    ''' </summary>
    Protected _DataAlt_cpe As Nullable(Of DateTime)
    Protected _EmailRemetenteCorp_cpe As String
    Protected _EmailCco_cpe As String
    Protected _EmailCc_cpe As String

    Sub New()
    End Sub

    ''' <summary>
    ''' Fifteen positional arguments, ten of them strings. Passing two strings in swapped order
    ''' compiles and stores each in the other's field.
    ''' </summary>
    Sub New( _
   ByVal Num_cpe As Short, _
   ByVal AssuntoPadrao_cpe As String, _
   ByVal CorpoEmailPadrao_cpe As String, _
   ByVal UsrAlt_cpe As String, _
   ByVal UsrCad_cpe As String, _
   ByVal Empresa_cpe As Short, _
   ByVal Obra_cpe As String, _
   ByVal Principal_cpe As Boolean, _
   ByVal TipoEmail_cpe As Byte, _
   ByVal Descr_cpe As String, _
   ByVal DataCad_cpe As DateTime, _
   ByVal DataAlt_cpe As DateTime, _
   ByVal EmailRemetenteCorp_cpe As String, _
   ByVal EmailCco_cpe As String, _
   ByVal EmailCc_cpe As String)


        Me.Num_cpe = Num_cpe
        Me.AssuntoPadrao_cpe = AssuntoPadrao_cpe
        Me.CorpoEmailPadrao_cpe = CorpoEmailPadrao_cpe
        Me.UsrAlt_cpe = UsrAlt_cpe
        Me.UsrCad_cpe = UsrCad_cpe
        ' The Short argument becomes a non-empty nullable. Passing 0 stores 0, so the getter then
        ' returns 0 instead of throwing.
        Me.Empresa_cpe = Empresa_cpe
        Me.Obra_cpe = Obra_cpe
        Me.Principal_cpe = Principal_cpe
        Me.TipoEmail_cpe = TipoEmail_cpe
        Me.Descr_cpe = Descr_cpe
        ' DataCad_cpe is stored directly as a DateTime, while DataAlt_cpe on the next line is
        ' wrapped into its nullable field. After this constructor both getters return the values
        ' passed.
        Me.DataCad_cpe = DataCad_cpe
        Me.DataAlt_cpe = DataAlt_cpe
        Me.EmailRemetenteCorp_cpe = EmailRemetenteCorp_cpe
        Me.EmailCco_cpe = EmailCco_cpe
        Me.EmailCc_cpe = EmailCc_cpe

    End Sub

    Public Overridable Property Num_cpe() As Short
        Get
            Return _Num_cpe
        End Get
        Set(ByVal Value As Short)
            _Num_cpe = Value
        End Set
    End Property
    Public Overridable Property AssuntoPadrao_cpe() As String
        Get
            Return _AssuntoPadrao_cpe
        End Get
        Set(ByVal Value As String)
            _AssuntoPadrao_cpe = Value
        End Set
    End Property
    Public Overridable Property CorpoEmailPadrao_cpe() As String
        Get
            Return _CorpoEmailPadrao_cpe
        End Get
        Set(ByVal Value As String)
            _CorpoEmailPadrao_cpe = Value
        End Set
    End Property
    Public Overridable Property UsrAlt_cpe() As String
        Get
            Return _UsrAlt_cpe
        End Get
        Set(ByVal Value As String)
            _UsrAlt_cpe = Value
        End Set
    End Property
    Public Overridable Property UsrCad_cpe() As String
        Get
            Return _UsrCad_cpe
        End Get
        Set(ByVal Value As String)
            _UsrCad_cpe = Value
        End Set
    End Property
    Public Overridable Property Empresa_cpe() As Short
        Get
            ' Unwraps the nullable with .Value, so it fails when the field is empty, including
            ' when a subclass has set the Protected field to Nothing.
            Return _Empresa_cpe.Value
        End Get
        Set(ByVal Value As Short)
            _Empresa_cpe = Value
        End Set
    End Property
    Public Overridable Property Obra_cpe() As String
        Get
            Return _Obra_cpe
        End Get
        Set(ByVal Value As String)
            _Obra_cpe = Value
        End Set
    End Property
    Public Overridable Property Principal_cpe() As Boolean
        Get
            Return _Principal_cpe
        End Get
        Set(ByVal Value As Boolean)
            _Principal_cpe = Value
        End Set
    End Property
    Public Overridable Property TipoEmail_cpe() As Byte
        Get
            Return _TipoEmail_cpe
        End Get
        Set(ByVal Value As Byte)
            _TipoEmail_cpe = Value
        End Set
    End Property
    Public Overridable Property Descr_cpe() As String
        Get
            Return _Descr_cpe
        End Get
        Set(ByVal Value As String)
            _Descr_cpe = Value
        End Set
    End Property
    Public Overridable Property DataCad_cpe() As DateTime
        Get
            Return _DataCad_cpe
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_cpe = Value
        End Set
    End Property
    Public Overridable Property DataAlt_cpe() As DateTime
        Get
            ' Same precondition as Empresa_cpe: DataAlt_cpe must have been assigned before this
            ' getter is read.
            Return _DataAlt_cpe.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_cpe = Value
        End Set
    End Property
    Public Overridable Property EmailRemetenteCorp_cpe() As String
        Get
            Return _EmailRemetenteCorp_cpe
        End Get
        Set(ByVal Value As String)
            _EmailRemetenteCorp_cpe = Value
        End Set
    End Property
    Public Overridable Property EmailCco_cpe() As String
        Get
            Return _EmailCco_cpe
        End Get
        Set(ByVal Value As String)
            _EmailCco_cpe = Value
        End Set
    End Property
    Public Overridable Property EmailCc_cpe() As String
        Get
            Return _EmailCc_cpe
        End Get
        Set(ByVal Value As String)
            _EmailCc_cpe = Value
        End Set
    End Property

    Private _columnNames As _ConfigPadraoEmail.ConfigPadraoEmailColumnNames
    Function ColumnNames() As _ConfigPadraoEmail.ConfigPadraoEmailColumnNames
        ' Built once on first use and cached in _columnNames, so every later call returns the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _ConfigPadraoEmail.ConfigPadraoEmailColumnNames
        Return _columnNames
    End Function

End Class
