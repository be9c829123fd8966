' Carries the values of one record of the _phr fields as overridable properties. Only DataFim_phr
' is held in a Nullable field, so it is the one property whose getter throws until assigned; the
' other fields read as 0, DateTime.MinValue or Nothing when unset. ColumnNames returns a DAL
' column-name mapping object built on first call and reused by the same instance.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectHistoricoResponsInfo
    Inherits Info

    Public Sub New()
    End Sub

#Region " Construtor "

#Region " Construtor " 
    ''' <summary>
    ''' Sets all seven fields through the properties, so DataFim_phr always has a value afterwards
    ''' and a derived override of any setter runs during construction.
    ''' </summary>
    Sub New( _
    ByVal NumProsp_phr As System.Int32, _
    ByVal Num_phr As System.Int32, _
    ByVal CodPesRespons_phr As System.Int32, _
    ByVal DataCad_phr As System.DateTime, _
    ByVal DataFim_phr As System.DateTime, _
    ByVal Obs_phr As System.String, _
    ByVal UsrCad_phr As System.String)
        Me.NumProsp_phr = NumProsp_phr
        Me.Num_phr = Num_phr
        Me.CodPesRespons_phr = CodPesRespons_phr
        Me.DataCad_phr = DataCad_phr
        Me.DataFim_phr = DataFim_phr
        Me.Obs_phr = Obs_phr
        Me.UsrCad_phr = UsrCad_phr
    End Sub
#End Region

#End Region

#Region " Propriedades "

    Private _NumProsp_phr As System.Int32
#Region " Codigo Prospect "
    Public Overridable Property NumProsp_phr() As System.Int32
        Get
            Return _NumProsp_phr
        End Get
        Set(ByVal Value As System.Int32)
            _NumProsp_phr = Value
        End Set
    End Property
#End Region

    Private _Num_phr As System.Int32
#Region " Sequencia "
    Public Overridable Property Num_phr() As System.Int32
        Get
            Return _Num_phr
        End Get
        Set(ByVal Value As System.Int32)
            _Num_phr = Value
        End Set
    End Property
#End Region

    Private _CodPesRespons_phr As System.Int32
#Region " Código Responsável "
    Public Overridable Property CodPesRespons_phr() As System.Int32
        Get
            Return _CodPesRespons_phr
        End Get
        Set(ByVal Value As System.Int32)
            _CodPesRespons_phr = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Plain DateTime; when unset it reads as DateTime.MinValue.
    ''' </summary>
    Private _DataCad_phr As System.DateTime
#Region " Data de Início "
    Public Overridable Property DataCad_phr() As System.DateTime
        Get
            Return _DataCad_phr
        End Get
        Set(ByVal Value As System.DateTime)
            _DataCad_phr = Value
        End Set
    End Property
#End Region

    Private _DataFim_phr As System.Nullable(Of System.DateTime)
#Region " Data de Fim "
    Public Overridable Property DataFim_phr() As System.DateTime
        Get
            ' Throws InvalidOperationException while no end date has been set; an object from the
            ' empty constructor must have this assigned before it is read.
            Return _DataFim_phr.Value
        End Get
        Set(ByVal Value As System.DateTime)
            _DataFim_phr = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' No length limit or trimming is applied to this text.
    ''' </summary>
    Private _Obs_phr As System.String
#Region " Observação "
    Public Overridable Property Obs_phr() As System.String
        Get
            Return _Obs_phr
        End Get
        Set(ByVal Value As System.String)
            _Obs_phr = Value
        End Set
    End Property
#End Region

    Private _UsrCad_phr As System.String
#Region " Usuário "
    Public Overridable Property UsrCad_phr() As System.String
        Get
            Return _UsrCad_phr
        End Get
        Set(ByVal Value As System.String)
            _UsrCad_phr = Value
        End Set
    End Property
#End Region

#End Region

#Region " Mapeamento dos ColumnNames "

    ''' <summary>
    ''' The Static local keeps the mapping object between calls on this instance, so it is created
    ''' once and the same reference is returned afterwards.
    ''' </summary>
    Public Function ColumnNames() As _ProspectHistoricoRespons.ProspectHistoricoResponsColumnNames
        Static CN As _ProspectHistoricoRespons.ProspectHistoricoResponsColumnNames
        If CN Is Nothing Then CN = New _ProspectHistoricoRespons.ProspectHistoricoResponsColumnNames
        Return CN
    End Function

#End Region

End Class
