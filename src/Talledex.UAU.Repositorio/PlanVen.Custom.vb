' Adds validation and row-matching rules on top of the PlanVen entity's base add, insert, update
' and delete operations. Insert, Alter and AddNew first run ValidaDados, which throws
' ExceptionValoresInvalidos naming the missing required columns, and only then pass the
' PlanVenInfo on. AddNew and the info-based Delete also keep the loaded rows in step with the
' table. AddNew reuses a loaded row whose key already exists. Delete removes the matching loaded
' row after the database delete. GetInfoData copies the current row into a new PlanVenInfo and
' leaves null optional columns at the info's defaults.
Imports System.Data.SqlClient

Imports System


Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public Class _PlanVen
	
	#Region "ValidaDados"
	''' <summary>
	''' This is the single entry point for pre-write checks, used by Insert, Alter and AddNew before
	''' any data is touched. Any exception raised here reaches those callers unchanged.
	''' </summary>
	Private Sub ValidaDados(objPlanVenInfo As PlanVenInfo)

		Try

			ValidaDadosNotNull(objPlanVenInfo)

		Catch
			Throw
		End Try


	End Sub
	#End Region
	
	#Region "ValidaDELETE"
	''' <summary>
	''' Both Delete overloads call this with the five key values before anything is deleted.
	''' </summary>
	Private Sub ValidaDELETE(  Contrato_plv As Integer,   Empresa_plv As Short,   Mes_plv As DateTime,   Obra_plv As String,   Prod_plv As Integer)

	End Sub  
	#End Region

	#Region "ValidaDadosNotNull"
	Private Sub ValidaDadosNotNull(objPlanVenInfo As PlanVenInfo)

		' Collects the names of all failing columns, so one exception reports every missing field
		' rather than only the first.
		Dim msgstr As String = ""
		
		Try 

			If objPlanVenInfo.Obra_plv Is Nothing Then 
				' Each failure appends the column name and a comma. With both checks failing, the
				' message becomes "Obra_plv,Mes_plv,", and the trailing comma is kept.
				msgstr = msgstr + "Obra_plv" + ","
			End If 

			If objPlanVenInfo.Mes_plv = "#12:00:00 AM#" Then 
				msgstr = msgstr + "Mes_plv" + ","
			End If 

			If msgstr <> "" Then
				Throw New ExceptionValoresInvalidos("", msgstr)
			End If

		Catch 
			Throw
		End Try

	End Sub
	#End Region

       #Region "AddNew"
	Public Overloads Sub AddNew(objPlanVenInfo As PlanVenInfo)

		Try
			ValidaDados(objPlanVenInfo)

               ' When rows are loaded, a row with the same key is looked for first. If the search
               ' ends at EOF, nothing matched and a new row is appended. Otherwise the matched row
               ' stays current and the assignments below overwrite it in place. With no rows
               ' loaded there is nothing to match, so a row is always added.
               If (MyBase.RowCount <> 0) Then
                   MyBase.FindByPrimaryKey(objPlanVenInfo)
                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

			' The five key columns are copied unconditionally. The three optional columns below
			' follow the source's null state, so a null in the info also clears any value that a
			' reused row held.
			Me.Empresa_plv = objPlanVenInfo.Empresa_plv
               Me.Obra_plv = objPlanVenInfo.Obra_plv
               Me.Mes_plv = objPlanVenInfo.Mes_plv
               Me.Prod_plv = objPlanVenInfo.Prod_plv
               Me.Contrato_plv = objPlanVenInfo.Contrato_plv

			If objPlanVenInfo.IsColumnNull(objPlanVenInfo.ColumnNames().Qdade_plv) Then
				MyBase.SetColumnNull(objPlanVenInfo.ColumnNames().Qdade_plv)
			Else
				Me.Qdade_plv = objPlanVenInfo.Qdade_plv
			End If

			If objPlanVenInfo.IsColumnNull(objPlanVenInfo.ColumnNames().Dini_plv) Then
				MyBase.SetColumnNull(objPlanVenInfo.ColumnNames().Dini_plv)
			Else
				Me.Dini_plv = objPlanVenInfo.Dini_plv
			End If

			If objPlanVenInfo.IsColumnNull(objPlanVenInfo.ColumnNames().Dfim_plv) Then
				MyBase.SetColumnNull(objPlanVenInfo.ColumnNames().Dfim_plv)
			Else
				Me.Dfim_plv = objPlanVenInfo.Dfim_plv
			End If

           Catch
               Throw
           End Try
	End Sub
	#End Region
   
   Public Overloads Sub Insert (objPlanVenInfo As PlanVenInfo)

		Try
			ValidaDados(objPlanVenInfo)
			
			MyBase.Insert(objPlanVenInfo)
		
		Catch 
			Throw
		End Try

	End Sub

	Public Overloads Sub Alter (objPlanVenInfo As PlanVenInfo)

	   Try
			ValidaDados(objPlanVenInfo)
			
			MyBase.Alter(objPlanVenInfo)
	   
	   Catch  
			Throw
	   End Try

	End Sub

	''' <summary>
	''' Wraps the loose key values in a PlanVenInfo and defers to the info-based overload, so both
	''' paths share its cleanup of the loaded rows.
	''' </summary>
	Public Overloads Sub Delete (  Contrato_plv As Integer,   Empresa_plv As Short,   Mes_plv As DateTime,   Obra_plv As String,   Prod_plv As Integer)
           
       Try

		ValidaDELETE( Contrato_plv, Empresa_plv, Mes_plv, Obra_plv, Prod_plv)
		
           Dim objPlanVenDelete as PlanVenInfo = new PlanVenInfo()
           
		objPlanVenDelete.Empresa_plv = Empresa_plv
		objPlanVenDelete.Obra_plv = Obra_plv
		objPlanVenDelete.Mes_plv = Mes_plv
		objPlanVenDelete.Prod_plv = Prod_plv
		objPlanVenDelete.Contrato_plv = Contrato_plv
           
           Delete(objPlanVenDelete)
               
       Catch 
           Throw
       End Try

	End Sub

	#Region "Delete"
	Public Overloads Sub Delete (objPlanVenInfo As PlanVenInfo)
		Dim objPlanVen As New PlanVen()
		
		Try

			ValidaDELETE( objPlanVenInfo.Contrato_plv, objPlanVenInfo.Empresa_plv, objPlanVenInfo.Mes_plv, objPlanVenInfo.Obra_plv, objPlanVenInfo.Prod_plv)

			' The delete goes through the base class first. The block below then removes the same
			' row from the loaded set, so the in-memory view matches the table.
			MyBase.Delete(objPlanVenInfo)

               If (MyBase.RowCount <> 0) Then
			    ' Searching by key moves the cursor, so the position and filter are saved here and
			    ' restored once the removal is done.
			    MyBase.ArmazenarPosicaoEFiltro()

			    ' A fresh info carrying only the five key columns serves as the search criteria.
			    Dim objPlanVenInfoWhere as PlanVenInfo = new PlanVenInfo()
                   objPlanVenInfoWhere.Empresa_plv = objPlanVenInfo.Empresa_plv
                   objPlanVenInfoWhere.Obra_plv = objPlanVenInfo.Obra_plv
                   objPlanVenInfoWhere.Mes_plv = objPlanVenInfo.Mes_plv
                   objPlanVenInfoWhere.Prod_plv = objPlanVenInfo.Prod_plv
                   objPlanVenInfoWhere.Contrato_plv = objPlanVenInfo.Contrato_plv

			    MyBase.FindByPrimaryKey(objPlanVenInfoWhere)
			
			    If Not Me.DefaultView.EOF Then
				    ' Runs only when the search found the key, so a row that was never loaded is
				    ' skipped without error. The deletion is accepted for the current row alone.
				    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				    Me.AcceptChanges(AffectEnum.adAffectCurrent)
			    End If	
			
			    MyBase.RestaurarPosicaoFiltro()
               End If
			
		Catch 
			Throw
           End Try
       End Sub
	#End Region

       #Region "GetInfoData"
	''' <summary>
	''' Returns an empty info when no row is current.
	''' </summary>
	Public Function GetInfoData () As PlanVenInfo
 
           Dim objPlanVenInfo as PlanVenInfo = new PlanVenInfo()
           
           
           ' "Not EOF AndAlso Not BOF" is true only when a current record exists; ADO sets both
           ' flags for an empty recordset and one of them when the cursor is past either end.
           If Not Me.DefaultView.EOF = True AndAlso Not Me.DefaultView.BOF = True Then
                               
               objPlanVenInfo.Empresa_plv = Me.Empresa_plv            	
               objPlanVenInfo.Obra_plv = Me.Obra_plv            	
               objPlanVenInfo.Mes_plv = Me.Mes_plv            	
               objPlanVenInfo.Prod_plv = Me.Prod_plv            	
               objPlanVenInfo.Contrato_plv = Me.Contrato_plv            
           
			' Each optional column is read only when it is not null; otherwise the info keeps
			' whatever default its constructor gives it.
			If Not MyBase.IsColumnNull(ColumnNames.Qdade_plv) Then
				objPlanVenInfo.Qdade_plv = Me.Qdade_plv
			End If

			If Not MyBase.IsColumnNull(ColumnNames.Dini_plv) Then
				objPlanVenInfo.Dini_plv = Me.Dini_plv
			End If

			If Not MyBase.IsColumnNull(ColumnNames.Dfim_plv) Then
				objPlanVenInfo.Dfim_plv = Me.Dfim_plv
			End If

           End If
           
           Return objPlanVenInfo
           
	End Function
	
	#End Region
       
   End Class
