''' <summary>
''' Hold state (values) for a single AnexoChaveVinculoInfo within the UAU.
''' <para></para><para></para>
''' <b>Amarracao dos relacionamentos entre documentos anexos e suas tabelas.</b>
''' <para></para>
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AnexoChaveVinculoInfo
    Inherits Talledex.UAU.DAL.Info
#Region "  Constructors  "
    ''' <summary>
    ''' The parameterless constructor leaves the five strings Nothing and DataAlt_acv at
    ''' DateTime.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The assignments run through Overridable properties, so a derived override executes during
    ''' construction, before the derived constructor body.
    ''' </summary>
    Public Sub New(ByVal Constante_acv As String, ByVal Tabela_acv As String, ByVal CampoAnexo_acv As String, ByVal CampoEmpresa_acv As String, ByVal Chave_acv As String, ByVal DataAlt_acv As System.DateTime)
        'Use Class properties so any custom defaults are used if values are not passed.
        Me.Constante_acv = Constante_acv
        Me.Tabela_acv = Tabela_acv
        Me.CampoAnexo_acv = CampoAnexo_acv
        Me.CampoEmpresa_acv = CampoEmpresa_acv
        Me.Chave_acv = Chave_acv
        Me.DataAlt_acv = DataAlt_acv
    End Sub

#End Region

#Region "  Public Properties  "
    ''' <summary>
    ''' Every column here except DataAlt_acv is a string, and no content or length is checked, so
    ''' empty or Nothing values pass through unchanged.
    ''' </summary>
    Public Overridable Property Constante_acv As String
    Public Overridable Property Tabela_acv As String
    Public Overridable Property CampoAnexo_acv As String
    Public Overridable Property CampoEmpresa_acv As String
    Public Overridable Property Chave_acv As String
    Public Overridable Property DataAlt_acv As System.DateTime
#End Region

    ''' <summary>
    ''' The column-name object is built once on first call and then reused for this instance.
    ''' </summary>
    Dim _ColumnNames As _AnexoChaveVinculo.AnexoChaveVinculoColumnNames
    Public Function ColumnNames() As _AnexoChaveVinculo.AnexoChaveVinculoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _AnexoChaveVinculo.AnexoChaveVinculoColumnNames
        End If

        Return _ColumnNames
    End Function

End Class
