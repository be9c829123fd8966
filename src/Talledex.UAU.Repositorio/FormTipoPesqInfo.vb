''' <summary>
''' Stores four values (a Short, two strings and a DateTime) behind overridable properties,
''' inheriting from Talledex.UAU.DAL.Info. It is filled either by the four-argument constructor or
''' by setting properties after the empty one. ColumnNames supplies a helper object that is built on
''' first use and then cached.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class FormTipoPesqInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Campos"
    ''' <summary>
    ''' This is a Short, so NumForm_ftp ranges from -32768 to 32767; wider numbers from callers need
    ''' a narrowing conversion.
    ''' </summary>
    Private _NumForm_ftp As Short
    Private _UsrCad_ftp As String
    Private _DataCad_ftp As DateTime
    Private _CodFrm_ftp As String
#End Region

#Region "Construtores"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Each argument goes through its property setter, so derived overrides see these values during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal NumForm_ftp As Short, ByVal UsrCad_ftp As String, ByVal DataCad_ftp As DateTime, ByVal CodFrm_ftp As String)
        Me.NumForm_ftp = NumForm_ftp
        Me.UsrCad_ftp = UsrCad_ftp
        Me.DataCad_ftp = DataCad_ftp
        Me.CodFrm_ftp = CodFrm_ftp
    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property NumForm_ftp() As Short
        Get
            Return _NumForm_ftp
        End Get
        Set(ByVal value As Short)
            _NumForm_ftp = value
        End Set
    End Property

    Public Overridable Property UsrCad_ftp() As String
        Get
            Return _UsrCad_ftp
        End Get
        Set(ByVal value As String)
            _UsrCad_ftp = value
        End Set
    End Property

    Public Overridable Property DataCad_ftp() As DateTime
        Get
            Return _DataCad_ftp
        End Get
        Set(ByVal value As DateTime)
            _DataCad_ftp = value
        End Set
    End Property

    Public Overridable Property CodFrm_ftp() As String
        Get
            Return _CodFrm_ftp
        End Get
        Set(ByVal value As String)
            _CodFrm_ftp = value
        End Set
    End Property

#End Region

#Region "ColumnNames"
    Private _columnNames As _FormTipoPesq.FormTipoPesqColumnNames
    ''' <summary>
    ''' Builds the column-names object only while it is still Nothing, then returns the cached one.
    ''' </summary>
    Public Function ColumnNames() As _FormTipoPesq.FormTipoPesqColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _FormTipoPesq.FormTipoPesqColumnNames
        End If

        Return _columnNames
    End Function
#End Region


End Class
