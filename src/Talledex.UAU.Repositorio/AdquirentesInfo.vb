''' <summary>
''' Hold state (values) for a single AdquirentesInfo within the UAU.
''' <para></para><para></para>
''' <b>Clientes que adquirem e alugam criterios.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AdquirentesInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' Leaves every property at its type default: Num_adq 0, AtInat_adq False, the strings Nothing
    ''' and DataCad_adq DateTime.MinValue, for callers that fill the object property by property.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Num_adq is a Byte, so a caller holding a wider number must narrow it to 0 through 255 first;
    ''' a larger value fails in the caller's conversion, before this constructor runs.
    ''' </summary>
    Public Sub New(ByVal Num_adq As Byte, ByVal DataCad_adq As System.DateTime, ByVal UsrCad_adq As String, ByVal AtInat_adq As Boolean, ByVal CAPAluguel_adq As String, ByVal CodCategFinanAluguel_adq As String, ByVal CodCategFinanDep_adq As String, ByVal CAPAjustes_adq As String, ByVal CodCategFinanAjustes_adq As String, ByVal HistLancPadrao_adq As String)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Num_adq = Num_adq
        ' Each assignment goes through an Overridable property, so a derived class's setter
        ' override runs here, before that derived class's own constructor body.
        Me.DataCad_adq = DataCad_adq
        Me.UsrCad_adq = UsrCad_adq
        Me.AtInat_adq = AtInat_adq
        Me.CAPAluguel_adq = CAPAluguel_adq
        Me.CodCategFinanAluguel_adq = CodCategFinanAluguel_adq
        Me.CodCategFinanDep_adq = CodCategFinanDep_adq
        Me.CAPAjustes_adq = CAPAjustes_adq
        Me.CodCategFinanAjustes_adq = CodCategFinanAjustes_adq
        Me.HistLancPadrao_adq = HistLancPadrao_adq
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property Num_adq As Byte
    Public Overridable Property DataCad_adq As System.DateTime
    Public Overridable Property UsrCad_adq As String
    Public Overridable Property AtInat_adq As Boolean
    Public Overridable Property CAPAluguel_adq As String
    Public Overridable Property CodCategFinanAluguel_adq As String
    Public Overridable Property CodCategFinanDep_adq As String
    Public Overridable Property CAPAjustes_adq As String
    Public Overridable Property CodCategFinanAjustes_adq As String
    Public Overridable Property HistLancPadrao_adq As String
#End Region

    Dim _ColumnNames As _Adquirentes.AdquirentesColumnNames
    Public Function ColumnNames() As _Adquirentes.AdquirentesColumnNames
        ' Built on the first call and kept in the instance field, so later calls on this object
        ' return the same instance; each AdquirentesInfo holds its own.
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Adquirentes.AdquirentesColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
