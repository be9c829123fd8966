' Manages the unloading-municipality rows of an electronic manifest. The row's columns are held in
' inherited fields, and each method builds a new data-access object per call. The class also
' exposes two lists of linked documents: one of business objects and one of entry-document info
' objects, both starting empty. Excluir deletes the documents keyed to Num_memd before deleting
' the row itself. Salvar writes only the row's four own columns, choosing insert or update by
' Num_memd.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB


Namespace ClassesDeNegocio.MDFe

    Public Class MDFEletronicoMunicipDescarregamento
        Inherits ManifestoEletronicoMunicipDescarregamentoInfo

        ''' <summary>
        ''' Created at construction, so the getter returns an empty list rather than Nothing until a
        ''' caller assigns another list.
        ''' </summary>
        Private _Documentos As List(Of MDFEletronicoDocVinculados) = New List(Of MDFEletronicoDocVinculados)
        Property Documentos() As List(Of MDFEletronicoDocVinculados)
            Get
                Return Me._Documentos
            End Get
            Set(value As List(Of MDFEletronicoDocVinculados))
                Me._Documentos = value
            End Set
        End Property

        ''' <summary>
        ''' Starts empty like Documentos, but holds entry-document info objects instead of business
        ''' objects.
        ''' </summary>
        Private _DocumentosEnt As List(Of ManifestoEletronicoDocVinculadosEntInfo) = New List(Of ManifestoEletronicoDocVinculadosEntInfo)
        Property DocumentosEnt() As List(Of ManifestoEletronicoDocVinculadosEntInfo)
            Get
                Return Me._DocumentosEnt
            End Get
            Set(value As List(Of ManifestoEletronicoDocVinculadosEntInfo))
                Me._DocumentosEnt = value
            End Set
        End Property

        Public Function BuscarMunicipiosDescarregamento(CodigoEmpresa As Integer, NumeroMDF As Integer) As Recordset

            Dim _ManifestoEletronicoMunicipDescarregamento As New ManifestoEletronicoMunicipDescarregamento
            Dim _SQL As New StringBuilder

            Try

                ' The inner join with Cidades supplies state, city name and IBGE code. Rows whose
                ' NumCid_memd matches no city are dropped from the result.
                _SQL.AppendLine(" SELECT ManifestoEletronicoMunicipDescarregamento.*, Cidades.DescUF_cid, Cidades.Desc_cid, Cidades.CodIBGE_cid ")
                _SQL.AppendLine(" FROM ManifestoEletronicoMunicipDescarregamento ")
                _SQL.AppendLine(" INNER JOIN Cidades ")
                _SQL.AppendLine("    ON Num_cid = ManifestoEletronicoMunicipDescarregamento.NumCid_memd ")
                _SQL.AppendLine(String.Format(" WHERE EmpresaMe_memd =  {0} ", CodigoEmpresa))
                _SQL.AppendLine(String.Format("   AND NumMe_memd = {0} ", NumeroMDF))

                Return _ManifestoEletronicoMunicipDescarregamento.LoadSqlRecordset(_SQL.ToString)

            Catch ex As Exception
                Throw
            End Try

        End Function

        Public Sub Excluir()

            Dim _ManifestoEletronicoMunicipDescarregamento As New ManifestoEletronicoMunicipDescarregamento
            Dim _ManifestoEletronicoMunicipDescarregamentoInfo As New ManifestoEletronicoMunicipDescarregamentoInfo
            Dim _ManifestoEletronicoDocVinculados As New MDFEletronicoDocVinculados

            Try

                ' Linked documents are removed first, matched on NumMemd_medv. This happens even
                ' when the municipality row is then not found.
                _ManifestoEletronicoDocVinculados.NumMemd_medv = MyBase.Num_memd
                _ManifestoEletronicoDocVinculados.ExcluirPorChaveDescarregamento()

                ' Deletes only when a row with this Num_memd exists, passing the stored row to
                ' Delete. A missing key ends the method without error.
                If (_ManifestoEletronicoMunicipDescarregamento.LoadByPrimaryKey(MyBase.Num_memd)) Then
                    _ManifestoEletronicoMunicipDescarregamentoInfo = _ManifestoEletronicoMunicipDescarregamento.GetInfoData

                    _ManifestoEletronicoMunicipDescarregamento.Delete(_ManifestoEletronicoMunicipDescarregamentoInfo)

                End If

            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        Public Sub ExcluirPorChaveDaManifesto()

            Dim _ManifestoEletronicoMunicipDescarregamento As New ManifestoEletronicoMunicipDescarregamento
            Dim _Comando As New StringBuilder

            Try
                ' Deletes every unloading row of the manifest by company and manifest number.
                ' Unlike Excluir, it does not remove the linked documents of those rows.
                _Comando.AppendLine("DELETE FROM ManifestoEletronicoMunicipDescarregamento")
                _Comando.AppendLine(" WHERE EmpresaMe_memd = " & MyBase.EmpresaMe_memd)
                _Comando.AppendLine(" AND NumMe_memd = " & MyBase.NumMe_memd)

                _ManifestoEletronicoMunicipDescarregamento.ExecuteSql(_Comando.ToString, , CommandTypeEnum.adCmdText)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Public Sub Salvar()

            Dim _ManifestoEletronicoMunicipDescarregamento As New ManifestoEletronicoMunicipDescarregamento
            Dim _ManifestoEletronicoMunicipDescarregamentoInfo As New ManifestoEletronicoMunicipDescarregamentoInfo

            Try
                ' PreencherInfo copies only Num_memd, EmpresaMe_memd, NumMe_memd and NumCid_memd,
                ' so the document lists are not written by this method.
                _ManifestoEletronicoMunicipDescarregamentoInfo = PreencherInfo()

                ' With Num_memd 7 and no stored row 7, the values are inserted; if row 7 exists,
                ' it is altered instead.
                If (Not _ManifestoEletronicoMunicipDescarregamento.LoadByPrimaryKey(_ManifestoEletronicoMunicipDescarregamentoInfo.Num_memd)) Then
                    _ManifestoEletronicoMunicipDescarregamento.Insert(_ManifestoEletronicoMunicipDescarregamentoInfo)
                Else
                    _ManifestoEletronicoMunicipDescarregamento.Alter(_ManifestoEletronicoMunicipDescarregamentoInfo)
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        Public Sub SetColumnNullBase(ByVal columnName As String)

            Dim myFieldInfo As System.Reflection.FieldInfo

            ' BaseType resolves to ManifestoEletronicoMunicipDescarregamentoInfo, whose private
            ' fields are named with a leading underscore before the column name.
            myFieldInfo = MyBase.GetType().BaseType.GetField("_" + columnName, System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

            ' An Int64 field becomes 0. Every other field receives Nothing.
            If myFieldInfo.FieldType.Name = "Int64" Then
                myFieldInfo.SetValue(Me, CType(Nothing, Int64))
            Else
                myFieldInfo.SetValue(Me, Nothing)
            End If

        End Sub

        Public Function PreencherInfo() As ManifestoEletronicoMunicipDescarregamentoInfo

            Dim _ManifestoEletronicoMunicipDescarregamentoInfo As New ManifestoEletronicoMunicipDescarregamentoInfo

            Try

                _ManifestoEletronicoMunicipDescarregamentoInfo.Num_memd = MyBase.Num_memd
                _ManifestoEletronicoMunicipDescarregamentoInfo.EmpresaMe_memd = MyBase.EmpresaMe_memd
                _ManifestoEletronicoMunicipDescarregamentoInfo.NumMe_memd = MyBase.NumMe_memd
                _ManifestoEletronicoMunicipDescarregamentoInfo.NumCid_memd = MyBase.NumCid_memd

                Return _ManifestoEletronicoMunicipDescarregamentoInfo

            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class

End Namespace
