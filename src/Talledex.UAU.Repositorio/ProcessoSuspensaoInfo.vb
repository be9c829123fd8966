' Holds one record of seven values. Two of them, the decision date and the deposit indicator, live
' in Nullable fields; the rest are plain values. The getters for those two return .Value, so they
' throw InvalidOperationException until assigned, and their setters always store a present value.
' ColumnNames returns a ProcessoSuspensaoColumnNames instance that is built on first use and
' cached per object.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ProcessoSuspensao

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProcessoSuspensaoInfo
       Inherits Info

       ''' <summary>
       ''' Protected so a subclass can reach the raw fields, including HasValue on the two Nullable
       ''' ones.
       ''' </summary>
       Protected _NumProcesso_susp As Int32
       Protected _Numero_susp As Int32
       Protected _IndSuspensao_susp As String
       Protected _DataDecisao_susp As Nullable(Of DateTime)
       Protected _IndDeposito_susp As Nullable(Of Boolean)
       Protected _DataAlt_susp As DateTime
       Protected _UsrAlt_susp As String

       Public Sub New()
       End Sub

       ''' <summary>
       ''' Takes plain DateTime and Boolean for the two nullable fields, so an instance built here
       ''' always has both present. A False passed for IndDeposito_susp is stored as a present
       ''' False, not as absent.
       ''' </summary>
       Public Sub New(NumProcesso_susp As Int32, Numero_susp As Int32, IndSuspensao_susp As String, DataDecisao_susp As DateTime, IndDeposito_susp As Boolean, DataAlt_susp As DateTime, UsrAlt_susp As String)
           Me.NumProcesso_susp = NumProcesso_susp
           Me.Numero_susp = Numero_susp
           Me.IndSuspensao_susp = IndSuspensao_susp
           Me.DataDecisao_susp = DataDecisao_susp
           Me.IndDeposito_susp = IndDeposito_susp
           Me.DataAlt_susp = DataAlt_susp
           Me.UsrAlt_susp = UsrAlt_susp
       End Sub

       Public Overridable Property NumProcesso_susp As Int32
           Get
               Return _NumProcesso_susp
           End Get
           Set(value As Int32)
               _NumProcesso_susp = value
           End Set
       End Property

       Public Overridable Property Numero_susp As Int32
           Get
               Return _Numero_susp
           End Get
           Set(value As Int32)
               _Numero_susp = value
           End Set
       End Property

       Public Overridable Property IndSuspensao_susp As String
           Get
               Return _IndSuspensao_susp
           End Get
           Set(value As String)
               _IndSuspensao_susp = value
           End Set
       End Property

       Public Overridable Property DataDecisao_susp As DateTime
           Get
               ' Throws when the decision date was never set, as on a fresh New() instance.
               Return _DataDecisao_susp.Value
           End Get
           Set(value As DateTime)
               _DataDecisao_susp = value
           End Set
       End Property

       Public Overridable Property IndDeposito_susp As Boolean
           Get
               ' Absent and False differ only inside the field. A caller gets True, False or an
               ' InvalidOperationException.
               Return _IndDeposito_susp.Value
           End Get
           Set(value As Boolean)
               _IndDeposito_susp = value
           End Set
       End Property

       Public Overridable Property DataAlt_susp As DateTime
           Get
               Return _DataAlt_susp
           End Get
           Set(value As DateTime)
               _DataAlt_susp = value
           End Set
       End Property

       Public Overridable Property UsrAlt_susp As String
           Get
               Return _UsrAlt_susp
           End Get
           Set(value As String)
               _UsrAlt_susp = value
           End Set
       End Property

       Private _columnNames As ProcessoSuspensaoColumnNames

       ''' <summary>
       ''' Creates ProcessoSuspensaoColumnNames once per instance on first call and returns the
       ''' cached object afterwards.
       ''' </summary>
       Public Function ColumnNames() As ProcessoSuspensaoColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProcessoSuspensaoColumnNames
           End If
           Return _columnNames
       End Function

   End Class
