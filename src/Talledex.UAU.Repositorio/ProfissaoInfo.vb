' Holds one record of seven values with creation and change audit fields. Only the change date is
' kept in a Nullable field, so an object can record a creation without a later change. Its getter
' returns .Value and throws InvalidOperationException until a change date is assigned, while the
' setter always stores a present date. ColumnNames hands back a ProfissaoColumnNames object
' created once per instance.
Imports System
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._Profissao

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
   Public Class ProfissaoInfo
       Inherits Info

       Private _Num_pro As Integer
       Private _Descr_pro As String
       ''' <summary>
       ''' AtInat_pro is a Byte rather than a Boolean, so any value from 0 through 255 is stored as
       ''' given; nothing here restricts it.
       ''' </summary>
       Private _AtInat_pro As Byte
       Private _UsrCad_pro As String
       Private _DataCad_pro As Date
       Private _UsrAlt_pro As String
       ''' <summary>
       ''' Nullable so a record that was never changed can leave it empty. DataCad_pro, by contrast,
       ''' simply reads as DateTime.MinValue when unset.
       ''' </summary>
       Private _DataAlt_pro As Nullable(Of Date)

       Public Sub New()
       End Sub

       ''' <summary>
       ''' Its DataAlt_pro parameter is a plain Date, so an object built here always has a change
       ''' date present.
       ''' </summary>
       Public Sub New(Num_pro As Integer, Descr_pro As String, AtInat_pro As Byte, UsrCad_pro As String, DataCad_pro As Date, UsrAlt_pro As String, DataAlt_pro As Date)
           Me.Num_pro = Num_pro
           Me.Descr_pro = Descr_pro
           Me.AtInat_pro = AtInat_pro
           Me.UsrCad_pro = UsrCad_pro
           Me.DataCad_pro = DataCad_pro
           Me.UsrAlt_pro = UsrAlt_pro
           Me.DataAlt_pro = DataAlt_pro
       End Sub

       Public Overridable Property Num_pro As Integer
           Get
               Return _Num_pro
           End Get
           Set(value As Integer)
               _Num_pro = value
           End Set
       End Property

       Public Overridable Property Descr_pro As String
           Get
               Return _Descr_pro
           End Get
           Set(value As String)
               _Descr_pro = value
           End Set
       End Property

       Public Overridable Property AtInat_pro As Byte
           Get
               Return _AtInat_pro
           End Get
           Set(value As Byte)
               _AtInat_pro = value
           End Set
       End Property

       Public Overridable Property UsrCad_pro As String
           Get
               Return _UsrCad_pro
           End Get
           Set(value As String)
               _UsrCad_pro = value
           End Set
       End Property

       Public Overridable Property DataCad_pro As Date
           Get
               Return _DataCad_pro
           End Get
           Set(value As Date)
               _DataCad_pro = value
           End Set
       End Property

       Public Overridable Property UsrAlt_pro As String
           Get
               Return _UsrAlt_pro
           End Get
           Set(value As String)
               _UsrAlt_pro = value
           End Set
       End Property

       Public Overridable Property DataAlt_pro As Date
           Get
               ' Example: New() followed by reading DataAlt_pro throws; after a date is assigned,
               ' that date is returned.
               Return _DataAlt_pro.Value
           End Get
           Set(value As Date)
               _DataAlt_pro = value
           End Set
       End Property

       Private _columnNames As ProfissaoColumnNames

       ''' <summary>
       ''' Creates ProfissaoColumnNames on first use and returns the same cached instance on later
       ''' calls.
       ''' </summary>
       Public Function ColumnNames() As ProfissaoColumnNames
           If _columnNames Is Nothing Then
               _columnNames = New ProfissaoColumnNames
           End If
           Return _columnNames
       End Function

   End Class
