' Adds record-level operations to the TabNCM entity that take and return TabNCMInfo objects.
' Insert, Alter and AddNew first run the not-null checks, which collect every missing field and
' raise them together in one ExceptionValoresInvalidos. AddNew and the Delete overloads then look
' the key up among the rows already loaded, so the in-memory view follows the change. Delete saves
' the cursor position and filter before that lookup and restores them afterwards. GetInfoData
' copies the current row back out, and Joins exposes the query's join list, handing it to the
' query on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Class _TabNCM

	''' <summary>
	''' The key is one column, Codigo_ncm, which is also the only field the Delete overloads fill in
	''' before looking a row up.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields As String()
		Return New String() { "Codigo_ncm" }
	End Function

	''' <summary>
	''' Moves the cursor by rewinding and stepping, so the cost grows with Index. Index 2 lands
	''' on the third row, and Index 0 or less stays on the first. Index at or past RowCount
	''' steps RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= [RowCount] Then
			Me.Rewind()
			' With RowCount 0, any Index of 0 or more takes this branch, and the loop 0 To -2 runs
			' no times, so the cursor is left just rewound.
			For i As Integer = 0 To [RowCount] - 2
				Me.MoveNext()
			Next
			Return
		End If
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub

#Region "Joins"

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins only on the first read, and every
			' later read returns that same instance.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Me.Query.SetJoins(DirectCast(Me._joins, ListJoinsParameter))
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
	
#Region "JoinsProxy"

	<ComVisible(False)> _
	Public NotInheritable Class JoinsProxy
		Inherits ListJoinsParameter

		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each read wraps the stored join parameter in a new JoinClause, so that clause's
				' cached column conditions start empty. Its TearOff still finds existing
				' conditions by column name, so repeated reads reach the same condition objects.
				' An unknown alias gives Nothing rather than an error.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(DirectCast(Me, ListJoinsParameter)(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

#End Region    

#End Region    

       Private Sub ValidaDados(ByVal objTabNCMInfo As TabNCMInfo)
           Try
               ValidaDadosNotNull(objTabNCMInfo)

           Catch ex As Exception
               Throw
           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal Codigo_ncm As String)

       End Sub


       'Valida se Nulos não permitidos são nulos
       Private Sub ValidaDadosNotNull(ByVal objTabNCMInfo As TabNCMInfo)
           Dim retorno As String = ""

           Try


               ' Each missing field appends its name and a comma. For example, a missing Descr_ncm
               ' and UsrCad_ncm give "Descr_ncm,UsrCad_ncm,", trailing comma included. AtInat_ncm
               ' is a Byte and is not checked.
               If objTabNCMInfo.Codigo_ncm Is Nothing Then
                   retorno += "Codigo_ncm,"
               End If

               If objTabNCMInfo.Descr_ncm Is Nothing Then
                   retorno += "Descr_ncm,"
               End If

               ' A DateTime cannot be Nothing, so DataCad_ncm counts as missing when it equals the
               ' value CDate gives for this midnight literal.
               If objTabNCMInfo.DataCad_ncm = CDate("#12:00:00 AM#") Then
                   retorno += "DataCad_ncm,"
               End If

               If objTabNCMInfo.UsrCad_ncm Is Nothing Then
                   retorno += "UsrCad_ncm,"
               End If


               ' Raised only once, after all four checks, so the caller sees every missing field
               ' at once instead of just the first one.
               If retorno <> "" Then
                   Throw New ExceptionValoresInvalidos("", retorno)
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub


       Public Overloads Sub AddNew(ByVal objTabNCMInfo As TabNCMInfo)
           Try
               ValidaDados(objTabNCMInfo)

               ' When rows are loaded, the key is searched for first. If it is found, no row is
               ' added and the assignments below overwrite the found row, so AddNew with an
               ' existing Codigo_ncm changes that row in memory instead of adding a second one.
               ' With no rows loaded, the search is skipped and a row is always added.
               If Me.RowCount <> 0 Then
                   Me.FindByPrimaryKey(objTabNCMInfo)
                   'Só cadastra se não existir
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If

               Else
                   MyBase.AddNew()
               End If

               ' These assignments go to whichever row is current after the branch above: the new
               ' row or the found one.
               Me.Codigo_ncm = objTabNCMInfo.Codigo_ncm
               Me.Descr_ncm = objTabNCMInfo.Descr_ncm
               Me.AtInat_ncm = objTabNCMInfo.AtInat_ncm
               Me.DataCad_ncm = objTabNCMInfo.DataCad_ncm
               Me.UsrCad_ncm = objTabNCMInfo.UsrCad_ncm
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Insert(ByVal objTabNCMInfo As TabNCMInfo)
           Try
               ValidaDados(objTabNCMInfo)
               MyBase.Insert(objTabNCMInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Alter(ByVal objTabNCMInfo As TabNCMInfo)
           Try
               ValidaDados(objTabNCMInfo)
               MyBase.Alter(objTabNCMInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub
       Public Sub Delete(ByVal Codigo_ncm As String)
           Try
               ValidaDELETE(Codigo_ncm)
               ' The info built here holds only the key; its other fields keep their defaults, and
               ' ValidaDados is not run on this path.
               Dim objTabNCMInfo As New TabNCMInfo()
               objTabNCMInfo.Codigo_ncm = Codigo_ncm
               Delete(objTabNCMInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Delete(ByVal objTabNCMInfo As TabNCMInfo)
           Dim objTabNCM as New TabNCM()
           Try
               ValidaDELETE(objTabNCMInfo.Codigo_ncm)
               ' The base delete runs first. Then, if rows are loaded, the same row is removed
               ' from the in-memory view so the loaded data matches.
               MyBase.Delete(objTabNCMInfo)
               If Me.RowCount <> 0 Then
                   ' Saved before FindByPrimaryKey moves the cursor and changes the view;
                   ' RestaurarPosicaoFiltro below puts both back once the row is gone.
                   Me.ArmazenarPosicaoEFiltro()

                   Dim objInfoChave as New TabNCMInfo()
                   objInfoChave.Codigo_ncm = objTabNCMInfo.Codigo_ncm
                   ' The search uses a key-only info, so only Codigo_ncm decides which loaded row
                   ' is removed.
                   Me.FindByPrimaryKey(objInfoChave)
       
                   'Não Apaga se nao existir
                   If Not Me.DefaultView.EOF Then
                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       ' AcceptChanges is limited to the current row, which is the one just
                       ' deleted.
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
           
                   Me.RestaurarPosicaoFiltro()
               End If
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Function GetInfoData() As TabNCMInfo
           Dim objTabNCMInfo As New TabNCMInfo()

           ' Fields are copied only when there is a current row, that is, when the view is
           ' at neither BOF nor EOF. Otherwise the returned info keeps its defaults.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               objTabNCMInfo.Codigo_ncm = Me.Codigo_ncm
               objTabNCMInfo.Descr_ncm = Me.Descr_ncm
               objTabNCMInfo.AtInat_ncm = Me.AtInat_ncm
               objTabNCMInfo.DataCad_ncm = Me.DataCad_ncm
               objTabNCMInfo.UsrCad_ncm = Me.UsrCad_ncm
           End If

           Return objTabNCMInfo
       End Function

End Class
