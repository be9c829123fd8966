#Region "Imports"
Imports System
Imports System.Data.SqlClient
Imports UAUADODB

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _SindProvDesc
	Inherits SqlClientEntity

#Region "Collection Methods"

#Region "Validações"

    ''' <summary>
    ''' Every AddNew, Insert and Alter passes through here. Throw with no argument rethrows with the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objSindProvDescInfo As SindProvDescInfo)	
        Try
            'Não retire esta linha abaixo
            ValidaDadosNotNull(objSindProvDescInfo)
		Catch ex As Exception
			Throw
        End Try
    End Sub
    
    
	''' <summary>
	''' Both Delete overloads call this before anything is removed.
	''' </summary>
	Private Sub ValidaDELETE(CodPes_SindAd As Integer, CodProvDesc_SindAd As Int16)
		Try
		Catch ex As Exception
			Throw
        End Try
    End Sub

    Private Sub ValidaDadosNotNull(objSindProvDescInfo As SindProvDescInfo)
	
		Dim mensagem as String = ""

		Try

			If mensagem <> "" Then
				throw new ExceptionValoresInvalidos("",mensagem)
			End If
			
		Catch ex As Exception
			Throw
        End Try
    End Sub

#End Region	'Fim da Região de Validações Insert/Update/Delete

#Region "AddNew"

    Public Overloads Sub AddNew(objSindProvDescInfo As SindProvDescInfo)	
        Try
			'Validação dos Dados
            ValidaDados(objSindProvDescInfo)
			'Veja se já existe. 
			If me.RowCount <> 0 Then
				' When rows are loaded, the same key is looked up first. If it is found, the
				' current row is overwritten instead of adding a duplicate. With no rows loaded, a
				' new row is always added. Nullable columns are set to null when the info holds
				' null.
				FindByPrimaryKey(objSindProvDescInfo)
				If me.DefaultView.EOF Then 
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			'campo CodPes_SindAd tipo int NOT NULL.
			Me.CodPes_SindAd = objSindProvDescInfo.CodPes_SindAd 

			'campo CodProvDesc_SindAd tipo smallint NOT NULL.
			Me.CodProvDesc_SindAd = objSindProvDescInfo.CodProvDesc_SindAd 

			'campo CodPrDesAcum_SindAd tipo smallint allow NULL.
			If objSindProvDescInfo.IsColumnNull( objSindProvDescInfo.ColumnNames().CodPrDesAcum_SindAd) Then
				Me.SetColumnNull(objSindProvDescInfo.ColumnNames().CodPrDesAcum_SindAd)
			Else
				Me.CodPrDesAcum_SindAd = objSindProvDescInfo.CodPrDesAcum_SindAd 
			End If

			'campo PorcTempo_SindAd tipo numeric allow NULL.
			If objSindProvDescInfo.IsColumnNull( objSindProvDescInfo.ColumnNames().PorcTempo_SindAd) Then
				Me.SetColumnNull(objSindProvDescInfo.ColumnNames().PorcTempo_SindAd)
			Else
				Me.PorcTempo_SindAd = objSindProvDescInfo.PorcTempo_SindAd 
			End If


		Catch ex As Exception
			Throw
        End Try
    End Sub

#End Region	'Fim da Região AddNew

    Public Overloads Sub Insert(objSindProvDescInfo As SindProvDescInfo)	
        Try
			'Validação dos Dados
            ValidaDados(objSindProvDescInfo)
		' Validation runs before MyBase.Insert, so data that fails it never reaches the base call.
		MyBase.Insert(DirectCast(objSindProvDescInfo, Info))
		Catch ex As Exception
			Throw
        End Try
    End Sub

#Region "Update"

    Public Overloads Sub Alter(objSindProvDescInfo As SindProvDescInfo)
        Try
			'Validação dos Dados
            ValidaDados(objSindProvDescInfo)
		MyBase.Alter(DirectCast(objSindProvDescInfo, Info))

		Catch ex As Exception
			Throw
        End Try
    End Sub

#End Region	'Fim da Região Update	
	
#Region "Delete"

    Public Overloads Sub Delete(CodPes_SindAd As Integer, CodProvDesc_SindAd As Int16)		
        Try
			'Validação dos Parâmetros
			ValidaDELETE(CodPes_SindAd, CodProvDesc_SindAd)

            ' Only the key fields are filled, since they are what identifies the row.
            Dim objSindProvDescInfo = New SindProvDescInfo()

            objSindProvDescInfo.CodPes_SindAd = CodPes_SindAd
            objSindProvDescInfo.CodProvDesc_SindAd = CodProvDesc_SindAd

			'Executa o Delete
			Delete(objSindProvDescInfo)

		Catch ex As Exception
			Throw
        End Try
    End Sub	
	
    Public Overloads Sub Delete(objSindProvDescInfo As SindProvDescInfo)
	
        Dim  objSindProvDesc As SindProvDesc = New SindProvDesc()

        Try

			'Validação dos Dados
            ValidaDELETE(objSindProvDescInfo.CodPes_SindAd , objSindProvDescInfo.CodProvDesc_SindAd )
			
			'Executa o Delete
            MyBase.Delete(DirectCast(objSindProvDescInfo, Info))

			'Validações Pós Delete

			If Me.RowCount <> 0 Then
				' After the database delete, the matching loaded row is removed as well. Position
				' and filter are saved first because FindByPrimaryKey moves the cursor.
				ArmazenarPosicaoEFiltro

				' A key-only info is used for the search, so the argument's other fields cannot
				' affect which row is found.
				Dim objSindProvDescInfo_D as New SindProvDescInfo()
				
				objSindProvDescInfo_D.CodPes_SindAd = objSindProvDescInfo.CodPes_SindAd

				objSindProvDescInfo_D.CodProvDesc_SindAd = objSindProvDescInfo.CodProvDesc_SindAd
				FindByPrimaryKey(objSindProvDescInfo_D)

				If not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
        		End If
                RestaurarPosicaoFiltro()
			End If
        Catch ex As Exception
			Throw
		End Try

    End Sub

#End Region	'FIM DA REGIAO DELETE

#End Region	'Collection Methods

#Region "GetInfoData"
    '--------------------------------------------------------------------'
    '	função:		public Function GetInfoData()										'
    '--------------------------------------------------------------------'

    Public Function GetInfoData() As SindProvDescInfo

        Dim SindProvDescInfo As SindProvDescInfo = New SindProvDescInfo()

        ' This is true only when the recordset is at neither BOF nor EOF, that is, when there is a
        ' current row; otherwise an info with no values set is returned. Nullable columns that are
        ' null are left unset in the info.
        If (Not Me.DefaultView.EOF) AndAlso Not Me.DefaultView.BOF Then
			SindProvDescInfo.CodPes_SindAd= Me.CodPes_SindAd
			SindProvDescInfo.CodProvDesc_SindAd= Me.CodProvDesc_SindAd
			If Not MyBase.IsColumnNull("CodPrDesAcum_SindAd") Then
				SindProvDescInfo.CodPrDesAcum_SindAd= Me.CodPrDesAcum_SindAd
			End If
			If Not MyBase.IsColumnNull("PorcTempo_SindAd") Then
				SindProvDescInfo.PorcTempo_SindAd= Me.PorcTempo_SindAd
			End If
		End If

		Return SindProvDescInfo
    End Function
#End Region	' Fim da REGIAO GetInfoData
	
#Region "ColumnNames COM"
	''' <summary>
	''' COM-visible copy of ColumnNames, returned by ColumnNamesCOM.
	''' </summary>
	<ComClass()> _
	Public Class SindProvDescColumnNames
		
        Public ReadOnly Property CodPes_SindAd() As String
            Get
                Return ColumnNames.CodPes_SindAd
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_SindAd() As String
            Get
                Return ColumnNames.CodProvDesc_SindAd
            End Get
        End Property

        Public ReadOnly Property CodPrDesAcum_SindAd() As String
            Get
                Return ColumnNames.CodPrDesAcum_SindAd
            End Get
        End Property

        Public ReadOnly Property PorcTempo_SindAd() As String
            Get
                Return ColumnNames.PorcTempo_SindAd
            End Get
        End Property

    End Class
#End Region	' Fim da REGIAO ColumnNames COM

End Class
