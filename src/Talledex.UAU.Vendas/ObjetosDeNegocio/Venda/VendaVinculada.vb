' Holds one sale linked to another sale: its company, project and number, plus who registered the
' link and when. The properties serialize as unqualified XML elements under a root element named
' Venda. RetornaInsert builds the text of an INSERT into VendasVinculo from a caller-given sale
' and the current properties. Consultar reads one row by key through the repository and fills the
' properties through Carregar. Excluir removes the row with the same key.
Imports Talledex.UAU.DAL
Imports System.ComponentModel
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Namespace ObjetosDeNegocio.Venda

    <Serializable(), XmlType(AnonymousType:=True), DesignerCategory("code"), DebuggerStepThrough(), XmlRoot("Venda", Namespace:="", IsNullable:=False), CodeDom.Compiler.GeneratedCode("xsd", "4.6.1067.0")> _
    Public Class VendaVinculada
        Implements IDisposable

        ''' <summary>
        ''' Set only when Dispose runs with disposing True. After that, later calls find it set and
        ''' do nothing.
        ''' </summary>
        Private disposed As Boolean = False

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposed Then

                If disposing Then
                    Me.disposed = True
                End If

            End If
        End Sub

        Private _Empresa As Short
        Private _Obra As String
        Private _Numero As Integer
        Private _UsuarioDeCadastro As String
        Private _DataDeCadastro As Nullable(Of Date)

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Property Empresa() As Short
            Get
                Return _Empresa
            End Get
            Set(ByVal value As Short)
                _Empresa = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Property Obra() As String
            Get
                Return _Obra
            End Get
            Set(ByVal value As String)
                _Obra = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Property Numero() As Integer
            Get
                Return _Numero
            End Get
            Set(ByVal value As Integer)
                _Numero = value
            End Set
        End Property

        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Property UsuarioDeCadastro() As String
            Get
                Return _UsuarioDeCadastro
            End Get
            Set(value As String)
                _UsuarioDeCadastro = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date makes XmlSerializer write only the date part, with no time of day.
        ''' </summary>
        <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified, DataType:="date")>
        Public Property DataDeCadastro() As Nullable(Of Date)
            Get
                Return _DataDeCadastro
            End Get
            Set(value As Nullable(Of Date))
                _DataDeCadastro = value
            End Set
        End Property

        ''' <summary>
        ''' Doubles each single quote so the value can sit inside a quoted SQL literal, so a'b
        ''' becomes a''b. Nothing is passed back unchanged.
        ''' </summary>
        Private Shared Function TextoSql(valor As String) As String
            If valor Is Nothing Then
                Return valor
            End If
            Return valor.Replace("'", "''")
        End Function

        ''' <summary>
        ''' The three arguments fill the Link columns and this instance's properties fill the rest.
        ''' The builder is returned without being run, so the caller must execute it.
        ''' </summary>
        Public Function RetornaInsert(ByVal empresa As Short, ByVal obra As String, ByVal numeroDaVenda As Integer) As StringBuilder
            Dim sql As New StringBuilder
            Try
                sql.AppendLine("INSERT INTO VendasVinculo ")
                sql.AppendLine("  ( ")
                sql.AppendLine("   EmpresaLink_vvc ")
                sql.AppendLine(" , ObraLink_vvc ")
                sql.AppendLine(" , NumVendLink_vvc ")
                sql.AppendLine(" , Empresa_vvc ")
                sql.AppendLine(" , Obra_vvc ")
                sql.AppendLine(" , NumVend_vvc ")
                sql.AppendLine(" , UsrCad_vvc ")
                sql.AppendLine(" , DataCad_vvc ")
                sql.AppendLine("  ) ")
                sql.AppendLine("VALUES ")
                sql.AppendLine("  ( ")
                ' Values are appended without line breaks, so the VALUES list stays on one line.
                ' Numbers go in unquoted and text goes in single quotes.
                sql.AppendFormat("   {0}  ", empresa)
                sql.AppendFormat(", '{0}' ", TextoSql(obra))
                sql.AppendFormat(",  {0}  ", numeroDaVenda)
                sql.AppendFormat(",  {0}  ", Me.Empresa)
                sql.AppendFormat(", '{0}' ", TextoSql(Me.Obra))
                sql.AppendFormat(",  {0}  ", Me.Numero)
                ' AppendFormat turns a Nothing user into no text, so this column gets empty quotes
                ' rather than NULL.
                sql.AppendFormat(", '{0}' ", TextoSql(Me.UsuarioDeCadastro))
                ' A missing date writes the SQL keyword NULL. Otherwise the date goes in as quoted
                ' text in month/day/four-digit-year order.
                If Not Me.DataDeCadastro.HasValue Then
                    sql.AppendLine(" , NULL")
                Else
                    sql.AppendFormat(" , '{0}' ", Me.DataDeCadastro.Value.ToString("MM/dd/yyyy"))
                End If
                sql.AppendLine("  ); ")
                Return sql
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Sub Excluir(empresa As Short, obra As String, numeroDaVenda As Integer)
            Dim objeto As New Talledex.UAU.Repositorio.VendasVinculo
            Dim data As New Talledex.UAU.Repositorio.VendasVinculoInfo
            Try
                ' The key is passed in the order company, sale number, project, which differs from
                ' this method's parameter order.
                objeto.LoadByPrimaryKey(empresa, numeroDaVenda, obra)
                ' When no row matches, nothing is deleted and no error is raised.
                If objeto.RowCount > 0 Then
                    data = objeto.GetInfoData()
                    objeto.Delete(data)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public Function Consultar(empresa As Short, obra As String, numeroDaVenda As Integer) As Boolean
            Dim objeto As New Talledex.UAU.Repositorio.VendasVinculo
            Try
                ' On a miss this returns False and leaves the current properties as they were.
                If objeto.LoadByPrimaryKey(empresa, numeroDaVenda, obra) Then
                    Carregar(objeto.GetInfoData)
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads only the non-Link columns, which are the same ones RetornaInsert fills from these
        ''' properties.
        ''' </summary>
        Public Sub Carregar(dadosDoVinculo As Talledex.UAU.Repositorio.VendasVinculoInfo)
            Try
                Me.Empresa = dadosDoVinculo.Empresa_vvc
                Me.Obra = dadosDoVinculo.Obra_vvc
                Me.Numero = dadosDoVinculo.NumVend_vvc
                Me.UsuarioDeCadastro = dadosDoVinculo.UsrCad_vvc
                Me.DataDeCadastro = dadosDoVinculo.DataCad_vvc
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
