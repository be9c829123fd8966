' Holds the ten values of one _QuadroHorarioEmp record in a COM-visible object. The full
' constructor sends every argument through its Overridable property, and ColumnNames supplies a
' lazily built column-name object for each instance. The backing fields are Private, so derived
' classes can reach them only through the properties. DataTermino_QdHEmp and DataAlt_QdHEmp sit on
' Nullable(Of Date) fields and throw when read before assignment, while the other Date properties
' default to Date.MinValue.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes all public members to COM in class order, so moving a member changes the COM
''' interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class QuadroHorarioEmpInfo
  Inherits Info


  ''' <summary>
  ''' On an instance built this way, reading DataTermino_QdHEmp or DataAlt_QdHEmp throws
  ''' InvalidOperationException until those setters run.
  ''' </summary>
  Public Sub New()
  End Sub


  ''' <summary>
  ''' Setting through the properties lets derived overrides run during construction. Passing Nothing
  ''' for DataTermino_QdHEmp stores Date.MinValue as a present value rather than leaving the field
  ''' empty.
  ''' </summary>
  Public Sub New( _
    ByVal Num_QdHEmp As Long, _
    ByVal NumHorTr_QdHEmp As Integer, _
    ByVal CodEmp_QdHEmp As Short, _
    ByVal DataInicio_QdHEmp As Date, _
    ByVal DataTermino_QdHEmp As Date, _
    ByVal AtInat_QdHEmp As Byte, _
    ByVal DataCad_QdHEmp As Date, _
    ByVal UsrCad_QdHEmp As String, _
    ByVal DataAlt_QdHEmp As Date, _
    ByVal UsrAlt_QdHEmp As String _
    )
    Me.Num_QdHEmp = Num_QdHEmp
    Me.NumHorTr_QdHEmp = NumHorTr_QdHEmp
    Me.CodEmp_QdHEmp = CodEmp_QdHEmp
    Me.DataInicio_QdHEmp = DataInicio_QdHEmp
    Me.DataTermino_QdHEmp = DataTermino_QdHEmp
    Me.AtInat_QdHEmp = AtInat_QdHEmp
    Me.DataCad_QdHEmp = DataCad_QdHEmp
    Me.UsrCad_QdHEmp = UsrCad_QdHEmp
    Me.DataAlt_QdHEmp = DataAlt_QdHEmp
    Me.UsrAlt_QdHEmp = UsrAlt_QdHEmp
  End Sub

#Region " Propriedades - Exceto primary key(s) "

  Private _NumHorTr_QdHEmp As Integer


  Public Overridable Property NumHorTr_QdHEmp() As Integer
    Get
      Return Me._NumHorTr_QdHEmp
    End Get
    Set(ByVal Value As Integer)
      Me._NumHorTr_QdHEmp = Value
    End Set
  End Property

  Private _CodEmp_QdHEmp As Short


  Public Overridable Property CodEmp_QdHEmp() As Short
    Get
      Return Me._CodEmp_QdHEmp
    End Get
    Set(ByVal Value As Short)
      Me._CodEmp_QdHEmp = Value
    End Set
  End Property

  Private _DataInicio_QdHEmp As Date


  Public Overridable Property DataInicio_QdHEmp() As Date
    Get
      Return Me._DataInicio_QdHEmp
    End Get
    Set(ByVal Value As Date)
      Me._DataInicio_QdHEmp = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until assigned. The Date-typed property cannot clear it again, so once set it always
  ''' reads back as a value.
  ''' </summary>
  Private _DataTermino_QdHEmp As System.Nullable(Of Date)


  Public Overridable Property DataTermino_QdHEmp() As Date
    Get
      ' Throws when the field is empty instead of returning a default date.
      Return Me._DataTermino_QdHEmp.Value
    End Get
    Set(ByVal Value As Date)
      Me._DataTermino_QdHEmp = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Private _AtInat_QdHEmp As Byte


  Public Overridable Property AtInat_QdHEmp() As Byte
    Get
      Return Me._AtInat_QdHEmp
    End Get
    Set(ByVal Value As Byte)
      Me._AtInat_QdHEmp = Value
    End Set
  End Property

  Private _DataCad_QdHEmp As Date


  Public Overridable Property DataCad_QdHEmp() As Date
    Get
      Return Me._DataCad_QdHEmp
    End Get
    Set(ByVal Value As Date)
      Me._DataCad_QdHEmp = Value
    End Set
  End Property

  Private _UsrCad_QdHEmp As String


  Public Overridable Property UsrCad_QdHEmp() As String
    Get
      Return Me._UsrCad_QdHEmp
    End Get
    Set(ByVal Value As String)
      Me._UsrCad_QdHEmp = Value
    End Set
  End Property

  ''' <summary>
  ''' Same Nullable pattern as _DataTermino_QdHEmp.
  ''' </summary>
  Private _DataAlt_QdHEmp As System.Nullable(Of Date)


  Public Overridable Property DataAlt_QdHEmp() As Date
    Get
      Return Me._DataAlt_QdHEmp.Value
    End Get
    Set(ByVal Value As Date)
      Me._DataAlt_QdHEmp = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Private _UsrAlt_QdHEmp As String


  Public Overridable Property UsrAlt_QdHEmp() As String
    Get
      Return Me._UsrAlt_QdHEmp
    End Get
    Set(ByVal Value As String)
      Me._UsrAlt_QdHEmp = Value
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Declared outside the region but assigned first by the full constructor. Its position at the
  ''' end of the class also places it last in the AutoDual interface.
  ''' </summary>
  Private _Num_QdHEmp As Long


  Public Overridable Property Num_QdHEmp() As Long
    Get
      Return Me._Num_QdHEmp
    End Get
    Set(ByVal Value As Long)
      Me._Num_QdHEmp = Value
    End Set
  End Property

  ''' <summary>
  ''' Creates the column-name object on the first call, stores it in clb, and returns that same
  ''' object on every later call on this instance.
  ''' </summary>
  Public Function ColumnNames() As _QuadroHorarioEmp.QuadroHorarioEmpColumnNames
    If clb Is Nothing Then
      clb = New _QuadroHorarioEmp.QuadroHorarioEmpColumnNames
    End If
    ColumnNames = clb
  End Function

  Private clb As _QuadroHorarioEmp.QuadroHorarioEmpColumnNames
End Class
