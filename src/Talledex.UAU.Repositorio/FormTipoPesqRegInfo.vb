''' <summary>
''' Keeps five values (a Short, three strings and a DateTime) in private fields reached through
''' overridable properties, deriving from Talledex.UAU.DAL.Info. NumForm_ftpR and CodFrm_ftpR have
''' the same types as NumForm_ftp and CodFrm_ftp in FormTipoPesqInfo. Callers fill it through the
''' five-argument constructor, or property by property after the empty constructor. ColumnNames
''' returns a helper object created once per instance.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormTipoPesqRegInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    Private _NumForm_ftpR As Short
    Private _CodFrm_ftpR As String
    Private _Identificador_ftpR As String
    Private _UsrCad_ftpR As String
    ''' <summary>
    ''' This field is non-nullable, so after the empty constructor DataCad_ftpR reads as
    ''' DateTime.MinValue rather than as an empty value.
    ''' </summary>
    Private _DataCad_ftpR As DateTime
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The parameter order differs from FormTipoPesqInfo: the code string comes second and the date
    ''' last, so positional calls cannot be copied between the two constructors unchanged.
    ''' </summary>
    Public Sub New(ByVal NumForm_ftpR As Short, ByVal CodFrm_ftpR As String, ByVal Identificador_ftpR As String, ByVal UsrCad_ftpR As String, ByVal DataCad_ftpR As DateTime)
        Me.NumForm_ftpR = NumForm_ftpR
        Me.CodFrm_ftpR = CodFrm_ftpR
        Me.Identificador_ftpR = Identificador_ftpR
        Me.UsrCad_ftpR = UsrCad_ftpR
        Me.DataCad_ftpR = DataCad_ftpR
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property NumForm_ftpR() As Short
        Get
            Return _NumForm_ftpR
        End Get
        Set(ByVal value As Short)
            _NumForm_ftpR = value
        End Set
    End Property

    Public Overridable Property CodFrm_ftpR() As String
        Get
            Return _CodFrm_ftpR
        End Get
        Set(ByVal value As String)
            _CodFrm_ftpR = value
        End Set
    End Property

    Public Overridable Property Identificador_ftpR() As String
        Get
            Return _Identificador_ftpR
        End Get
        Set(ByVal value As String)
            _Identificador_ftpR = value
        End Set
    End Property

    Public Overridable Property UsrCad_ftpR() As String
        Get
            Return _UsrCad_ftpR
        End Get
        Set(ByVal value As String)
            _UsrCad_ftpR = value
        End Set
    End Property

    Public Overridable Property DataCad_ftpR() As DateTime
        Get
            Return _DataCad_ftpR
        End Get
        Set(ByVal value As DateTime)
            _DataCad_ftpR = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Nothing until ColumnNames first runs; afterwards it holds the single helper for this object.
    ''' </summary>
    Private _columnNames As _FormTipoPesqReg.FormTipoPesqRegColumnNames
    Public Function ColumnNames() As _FormTipoPesqReg.FormTipoPesqRegColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FormTipoPesqReg.FormTipoPesqRegColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
