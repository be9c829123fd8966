' Holds the ten values of one _QualificaFornecedor record in a COM-visible object with Protected
' backing fields. The full constructor assigns every argument through its Overridable property, so
' derived overrides run during construction. Five members (NumQuest_Quali, Status_Quali,
' DataQuali_Quali, DataDesQuali_Quali, Anexos_Quali) sit on Nullable fields that throw when read
' before assignment. ColumnNames lazily supplies one column-name object for each instance.
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual puts every public member into a COM dual interface in class order.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class QualificaFornecedorInfo
  Inherits Info

 
  ''' <summary>
  ''' Leaves the five Nullable-backed fields empty, so reading those properties throws until each
  ''' one is set.
  ''' </summary>
  Public Sub New()
  End Sub


  ''' <summary>
  ''' After this constructor, every Nullable field holds a value. Passing Nothing for
  ''' DataDesQuali_Quali stores Date.MinValue, and passing Nothing for Status_Quali stores 0, rather
  ''' than leaving either field empty.
  ''' </summary>
  Public Sub New( _
    ByVal Num_Quali As Integer, _
    ByVal CodPes_Quali As Integer, _
    ByVal Emp_Quali As Short, _
    ByVal NumQuest_Quali As Integer, _
    ByVal Status_Quali As Byte, _
    ByVal DataQuali_Quali As Date, _
    ByVal UsrQuali_Quali As String, _
    ByVal DataDesQuali_Quali As Date, _
    ByVal UsrDesQuali_Quali As String, _
    ByVal Anexos_Quali As Byte _
    )
    Me.Num_Quali = Num_Quali
    Me.CodPes_Quali = CodPes_Quali
    Me.Emp_Quali = Emp_Quali
    Me.NumQuest_Quali = NumQuest_Quali
    Me.Status_Quali = Status_Quali
    Me.DataQuali_Quali = DataQuali_Quali
    Me.UsrQuali_Quali = UsrQuali_Quali
    Me.DataDesQuali_Quali = DataDesQuali_Quali
    Me.UsrDesQuali_Quali = UsrDesQuali_Quali
    Me.Anexos_Quali = Anexos_Quali
  End Sub

#Region " Propriedades - Exceto primary key(s) "

  ''' <summary>
  ''' Protected, like every backing field here, so derived classes can bypass the properties and,
  ''' for the Nullable fields, can reset them to empty.
  ''' </summary>
  Protected _Num_Quali As Integer


  Public Overridable Property Num_Quali() As Integer
    Get
      Return Me._Num_Quali
    End Get
    Set(ByVal Value As Integer)
      Me._Num_Quali = Value
    End Set
  End Property

  Protected _CodPes_Quali As Integer


  Public Overridable Property CodPes_Quali() As Integer
    Get
      Return Me._CodPes_Quali
    End Get
    Set(ByVal Value As Integer)
      Me._CodPes_Quali = Value
    End Set
  End Property

  Protected _Emp_Quali As Short


  Public Overridable Property Emp_Quali() As Short
    Get
      Return Me._Emp_Quali
    End Get
    Set(ByVal Value As Short)
      Me._Emp_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Empty until the setter runs. The Integer property offers no way to clear it.
  ''' </summary>
  Protected _NumQuest_Quali As System.Nullable(Of Integer)


  Public Overridable Property NumQuest_Quali() As Integer
    Get
      ' Nullable.Value throws InvalidOperationException when the field is empty.
      Return Me._NumQuest_Quali.Value
    End Get
    Set(ByVal Value As Integer)
      ' Even 0 is stored as a present value.
      Me._NumQuest_Quali = New System.Nullable(Of Integer)(Value)
    End Set
  End Property

  Protected _Status_Quali As System.Nullable(Of Byte)


  Public Overridable Property Status_Quali() As Byte
    Get
      Return Me._Status_Quali.Value
    End Get
    Set(ByVal Value As Byte)
      Me._Status_Quali = New System.Nullable(Of Byte)(Value)
    End Set
  End Property

  Protected _DataQuali_Quali As System.Nullable(Of Date)


  Public Overridable Property DataQuali_Quali() As Date
    Get
      Return Me._DataQuali_Quali.Value
    End Get
    Set(ByVal Value As Date)
      Me._DataQuali_Quali = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Protected _UsrQuali_Quali As String


  Public Overridable Property UsrQuali_Quali() As String
    Get
      Return Me._UsrQuali_Quali
    End Get
    Set(ByVal Value As String)
      Me._UsrQuali_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' Same Nullable pattern as _DataQuali_Quali: it throws on read until a date is assigned.
  ''' </summary>
  Protected _DataDesQuali_Quali As System.Nullable(Of Date)


  Public Overridable Property DataDesQuali_Quali() As Date
    Get
      Return Me._DataDesQuali_Quali.Value
    End Get
    Set(ByVal Value As Date)
      Me._DataDesQuali_Quali = New System.Nullable(Of Date)(Value)
    End Set
  End Property

  Protected _UsrDesQuali_Quali As String


  Public Overridable Property UsrDesQuali_Quali() As String
    Get
      Return Me._UsrDesQuali_Quali
    End Get
    Set(ByVal Value As String)
      Me._UsrDesQuali_Quali = Value
    End Set
  End Property

  ''' <summary>
  ''' A Byte, so the value must fit 0 to 255; a larger argument fails when it is converted to Byte,
  ''' before this setter runs.
  ''' </summary>
  Protected _Anexos_Quali As System.Nullable(Of Byte)


  Public Overridable Property Anexos_Quali() As Byte
    Get
      Return Me._Anexos_Quali.Value
    End Get
    Set(ByVal Value As Byte)
      Me._Anexos_Quali = New System.Nullable(Of Byte)(Value)
    End Set
  End Property

#End Region

  ''' <summary>
  ''' Creates the column-name object once per instance, caches it in cle, and returns the cached
  ''' object on later calls.
  ''' </summary>
  Public Function ColumnNames() As _QualificaFornecedor.QualificaFornecedorColumnNames
    If cle Is Nothing Then
      cle = New _QualificaFornecedor.QualificaFornecedorColumnNames
    End If
    ColumnNames = cle
  End Function

  Private cle As _QualificaFornecedor.QualificaFornecedorColumnNames
End Class
