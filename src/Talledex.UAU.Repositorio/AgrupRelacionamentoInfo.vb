''' <summary>
''' Hold state (values) for a single AgrupRelacionamentoInfo within the UAU.
''' <para></para><para></para>
''' <b>Faz o relacionamento entre os grupos de relacionamentos.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AgrupRelacionamentoInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' The parameterless constructor leaves both numbers zero, UsrCad_agr Nothing and DataCad_agr
    ''' at DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The properties are Overridable, so a derived class's override runs here, before that class's
    ''' constructor body.
    ''' </summary>
    Public Sub New(ByVal NumRlc_agr As Integer, ByVal NumGrlc_agr As Integer, ByVal UsrCad_agr As String, ByVal DataCad_agr As System.DateTime)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.NumRlc_agr = NumRlc_agr
        Me.NumGrlc_agr = NumGrlc_agr
        Me.UsrCad_agr = UsrCad_agr
        Me.DataCad_agr = DataCad_agr
    End Sub

#End Region

#Region "  Public Properties  "
    Public Overridable Property NumRlc_agr As Integer
    Public Overridable Property NumGrlc_agr As Integer
    Public Overridable Property UsrCad_agr As String
    Public Overridable Property DataCad_agr As System.DateTime
#End Region

    ''' <summary>
    ''' The column-name object is built once on first call and then reused.
    ''' </summary>
    Dim _ColumnNames As _AgrupRelacionamento.AgrupRelacionamentoColumnNames
    Public Function ColumnNames() As _AgrupRelacionamento.AgrupRelacionamentoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AgrupRelacionamento.AgrupRelacionamentoColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
