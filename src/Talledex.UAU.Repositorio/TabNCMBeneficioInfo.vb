Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabNCMBeneficio.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabNCMBeneficioInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Num_ncmb.</summary>
    Private _Num_ncmb As Integer


    '''<summary>MemberVariable  for
    ''' property NCM_ncmb.</summary>
    Private _NCM_ncmb As String


    '''<summary>MemberVariable  for
    ''' property CodNacao_ncmb.</summary>
    Private _CodNacao_ncmb As String


    '''<summary>MemberVariable  for
    ''' property UF_ncmb.</summary>
    Private _UF_ncmb As String


    '''<summary>MemberVariable  for
    ''' property DataInicio_ncmb.</summary>
    Private _DataInicio_ncmb As DateTime


    '''<summary>MemberVariable  for
    ''' property DataFim_ncmb.</summary>
    Private _DataFim_ncmb As Date?

#End Region

#Region " Constructors "

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New()
    End Sub

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New(Num_ncmb As Integer, NCM_ncmb As String, CodNacao_ncmb As String, UF_ncmb As String, DataInicio_ncmb As DateTime, DataFim_ncmb As Date)
        ' Assignments go through the Overridable properties, so subclass setter overrides run
        ' here. The fields are Private, so subclasses reach them only through these properties.
        ' NCM_ncmb, CodNacao_ncmb and UF_ncmb are three adjacent Strings, so swapping two still
        ' compiles.
        Me.Num_ncmb = Num_ncmb
        Me.NCM_ncmb = NCM_ncmb
        Me.CodNacao_ncmb = CodNacao_ncmb
        Me.UF_ncmb = UF_ncmb
        Me.DataInicio_ncmb = DataInicio_ncmb
        ' The parameter is a non-nullable Date, so this overload always leaves the nullable field
        ' holding a value. Nothing checks that the end is on or after DataInicio_ncmb.
        Me.DataFim_ncmb = DataFim_ncmb
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Num_ncmb.
    '''</summary>
    Public Overridable Property Num_ncmb() As Integer
        Get
            Return _Num_ncmb
        End Get

        Set(Value As Integer)
            _Num_ncmb = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets NCM_ncmb.
    '''</summary>
    Public Overridable Property NCM_ncmb() As String
        Get
            Return _NCM_ncmb
        End Get

        Set(Value As String)
            _NCM_ncmb = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets CodNacao_ncmb.
    '''</summary>
    Public Overridable Property CodNacao_ncmb() As String
        Get
            Return _CodNacao_ncmb
        End Get

        Set(Value As String)
            _CodNacao_ncmb = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UF_ncmb.
    '''</summary>
    Public Overridable Property UF_ncmb() As String
        Get
            ' Stored as given, without trimming, case or length checks.
            Return _UF_ncmb
        End Get

        Set(Value As String)
            _UF_ncmb = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataInicio_ncmb.
    '''</summary>
    Public Overridable Property DataInicio_ncmb() As Date
        Get
            ' Date and DateTime name the same type, so the DateTime field and this Date property
            ' match exactly.
            Return _DataInicio_ncmb
        End Get

        Set(Value As Date)
            _DataInicio_ncmb = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataFim_ncmb.
    '''</summary>
    Public Overridable Property DataFim_ncmb() As Date
        Get
            Return _DataFim_ncmb
        End Get

        Set(Value As Date)
            _DataFim_ncmb = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabNCMBeneficio.TabNCMBeneficioColumnNames
    Public Function ColumnNames() As _TabNCMBeneficio.TabNCMBeneficioColumnNames
        ' Built on the first call and reused, so one record returns the same object each time.
        If _columnNames Is Nothing Then _columnNames = New _TabNCMBeneficio.TabNCMBeneficioColumnNames
        Return _columnNames
    End Function

#End Region

End Class
