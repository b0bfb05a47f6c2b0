' Code for the AgendaV2 form that looks up candidates, refreshes the row icons and labels of the
' two agenda grids, attaches an image, reloads the department combos and sends Telegram notices. A
' candidate is picked in one of three ways: typing a name fills ListBoxcandi, clicking the list
' fills the code and name, and pressing Enter in the code box fills the name. Every lookup is
' filtered by varagempresa2 and primercentroAG. Each successful pick clears TextBoxAGTTINT,
' TextBoxNOMTRA and ComboBoxagnptp. The notice functions build a Bot API sendMessage URL from
' My.Settings.TelegramApi and send a blocking GET.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net

Partial Public Class AgendaV2
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs for any click, header cells included, and reads CurrentRow rather than e.RowIndex.
	''' Labelagid comes from the master grid DataGridViewAG2 and IDParaImagenAg2 from the detail
	''' row, both before VerImagenAG2 is shown.
	''' </summary>
	Private Sub DataGridViewAG2D_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewAG2D.CellMouseClick
		Labelagid.Text = Trim(DataGridViewAG2.CurrentRow.Cells("AG2ID").Value)
		IDParaImagenAg2 = Trim(DataGridViewAG2D.CurrentRow.Cells("DAG2ID").Value)
		PictureBoxag.BackgroundImage = Nothing
		PictureBoxIMG2.BackgroundImage = Nothing
		' Only column 0, the icon column, of a data row opens the viewer, and only when the detail
		' row holds an image.
		If e.ColumnIndex = 0 AndAlso e.RowIndex >= 0 Then
			If DataGridViewAG2D.CurrentRow.Cells("DAG2IMAGEN").Value IsNot DBNull.Value Then
				VerImagenAG2.ShowDialog()
			End If
		End If
	End Sub

	Private Sub ButtonIMG2_Click(sender As Object, e As EventArgs) Handles ButtonIMG2.Click
		' The filter also offers PDF, but every choice is loaded through Image.FromFile.
		dialogo.Filter = "Imagenes JPG|*.jpg|Imagenes PNG|*.png|Imagenes JPEG|*.jpeg|Imagenes PDF|*.PDF"
		If dialogo.ShowDialog() = DialogResult.OK Then
			PictureBoxIMG2.BackgroundImage = Image.FromFile(dialogo.FileName)
		End If
		' Checked even when the dialog is cancelled, so a cancel keeps the earlier image and its
		' label.
		If PictureBoxIMG2.BackgroundImage Is Nothing Then
			LabelIMG2.Text = "Sin imagen"
		Else
			LabelIMG2.Text = "Imagen cargada"
		End If
	End Sub

	''' <summary>
	''' Rebuilds the icon in column 0 of every detail row from DAG2IMAGEN after a header click, so
	''' each icon still matches its row after the grid is reordered.
	''' </summary>
	Private Sub DataGridViewAG2D_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewAG2D.ColumnHeaderMouseClick
		For Each row As DataGridViewRow In DataGridViewAG2D.Rows
			With row
				' Rows with an image get lupaag and rows without one get llamadox, matching the
				' rule that the cell-click handler uses to open the viewer.
				If .Cells("DAG2IMAGEN").Value IsNot DBNull.Value Then
					row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
				Else
					row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
				End If
			End With
		Next
	End Sub

	''' <summary>
	''' Recomputes the unbound display cells of every master row after a header click.
	''' Buttonlimp_Click repeats this block, so a change to one must be copied to the other.
	''' </summary>
	Private Sub DataGridViewAG2_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewAG2.ColumnHeaderMouseClick
		For Each row As DataGridViewRow In DataGridViewAG2.Rows
			With row
				If .Cells("agimagen").Value IsNot DBNull.Value Then
					row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
				Else
					row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
				End If

				' An AGnet4 of "1" colours the id cell; no branch resets the colour, so it stays
				' until the row is rebuilt.
				If .Cells("AGnet4").Value = "1" Then
					.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
				End If
				' Maps the AG2EMPRESA code to a short label, for example "5" gives "ALD"; codes
				' outside 1, 3, 4, 5, 6 and 9 leave EMPRESA unchanged.
				If .Cells("AG2EMPRESA").Value = "1" Then
					.Cells("EMPRESA").Value = "ETT"
				End If
				If .Cells("AG2EMPRESA").Value = "3" Then
					.Cells("EMPRESA").Value = "OUT"
				End If
				If .Cells("AG2EMPRESA").Value = "5" Then
					.Cells("EMPRESA").Value = "ALD"
				End If
				If .Cells("AG2EMPRESA").Value = "6" Then
					.Cells("EMPRESA").Value = "RIA"
				End If
				If .Cells("AG2EMPRESA").Value = "9" Then
					.Cells("EMPRESA").Value = "HOR"
				End If
				If .Cells("AG2EMPRESA").Value = "4" Then
					.Cells("EMPRESA").Value = "EDU"
				End If

				' Column 1 gets the status icon: "0" ntarea, "1" proceso or escalado, "2" resu;
				' any other state leaves the cell as it was.
				Select Case .Cells("AG2ESTADO").Value
					Case Is = "0"
						row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
					Case Is = "1"
						' Only an agescalado of exactly "0" gives proceso; any other value gives
						' escalado.
						If .Cells("agescalado").Value = "0" Then
							row.Cells(1).Value = New Bitmap(My.Resources.proceso)
						Else
							row.Cells(1).Value = New Bitmap(My.Resources.escalado)
						End If
					Case Is = "2"
						row.Cells(1).Value = New Bitmap(My.Resources.resu)
				End Select
			End With
		Next
	End Sub

	''' <summary>
	''' Empties the filter text boxes, then repaints the master grid with the same rules as its
	''' header-click handler.
	''' </summary>
	Private Sub Buttonlimp_Click(sender As Object, e As EventArgs) Handles Buttonlimp.Click
		TextBoxusu.Text = ""
		TextBoxorg.Text = ""
		TextBoxact.Text = ""
		TextBoxtti.Text = ""
		TextBoxtra.Text = ""
		TextBoxemp.Text = ""
		TextBoxtip.Text = ""
		TextBoxdet.Text = ""
		TextBoxrec.Text = ""

		For Each row As DataGridViewRow In DataGridViewAG2.Rows
			With row
				If .Cells("agimagen").Value IsNot DBNull.Value Then
					row.Cells(0).Value = New Bitmap(My.Resources.lupaag)
				Else
					row.Cells(0).Value = New Bitmap(My.Resources.llamadox)
				End If
				If .Cells("AGnet4").Value = "1" Then
					.Cells("ag2id").Style.BackColor = Color.LightSeaGreen
				End If
				If .Cells("AG2EMPRESA").Value = "1" Then
					.Cells("EMPRESA").Value = "ETT"
				End If
				If .Cells("AG2EMPRESA").Value = "3" Then
					.Cells("EMPRESA").Value = "OUT"
				End If
				If .Cells("AG2EMPRESA").Value = "5" Then
					.Cells("EMPRESA").Value = "ALD"
				End If
				If .Cells("AG2EMPRESA").Value = "6" Then
					.Cells("EMPRESA").Value = "RIA"
				End If
				If .Cells("AG2EMPRESA").Value = "9" Then
					.Cells("EMPRESA").Value = "HOR"
				End If
				If .Cells("AG2EMPRESA").Value = "4" Then
					.Cells("EMPRESA").Value = "EDU"
				End If

				Select Case .Cells("AG2ESTADO").Value
					Case Is = "0"
						row.Cells(1).Value = New Bitmap(My.Resources.ntarea)
					Case Is = "1"
						If .Cells("agescalado").Value = "0" Then
							row.Cells(1).Value = New Bitmap(My.Resources.proceso)
						Else
							row.Cells(1).Value = New Bitmap(My.Resources.escalado)
						End If
					Case Is = "2"
						row.Cells(1).Value = New Bitmap(My.Resources.resu)
				End Select
			End With
		Next
	End Sub

	''' <summary>
	''' Sends a GET to TelegramApi/bot{desde}/sendMessage with chat_id grupo and the text appended
	''' unencoded. GetResponse blocks the UI thread until the server answers or fails. The response
	''' is closed unread, and any failure only shows a message box.
	''' </summary>
	Public Function MandaMensajeInformatica(ByVal ElUsu As String)
		Dim desde As String
		desde = "<TELEGRAM_BOT_TOKEN_INFORMATICA>"
		Dim grupo As String = "<TELEGRAM_CHAT_ID_INFORMATICA>"

		' ElUsu is used untrimmed here, unlike the other two notices, which trim their argument.
		Dim mensaje As String = "Tarea pendiente de revisar de " + ElUsu

		Dim Uri As String = My.Settings.TelegramApi & "/bot" + desde + "/sendMessage?chat_id=" + grupo + " &text=" + mensaje

		Dim request As HttpWebRequest = CType(HttpWebRequest.Create(Uri), HttpWebRequest)

		Try
			Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
			response.Close()
		Catch ex As Exception
			MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM informatica")
		End Try
	End Function

	''' <summary>
	''' Same request as MandaMensajeInformatica with another bot and chat; an argument of "  42  "
	''' sends "Ha entrado una tarea nueva de 42".
	''' </summary>
	Public Function MandaMensajePisos(ByVal ElCli As String)
		Dim desde As String = "<TELEGRAM_BOT_TOKEN_PISOS>"
		Dim grupo As String = "<TELEGRAM_CHAT_ID_PISOS>"
		Dim mensaje As String = "Ha entrado una tarea nueva de " + Trim(ElCli)

		Dim Uri As String = My.Settings.TelegramApi & "/bot" + desde + "/sendMessage?chat_id=" + grupo + " &text=" + mensaje

		Dim request As HttpWebRequest = CType(HttpWebRequest.Create(Uri), HttpWebRequest)

		Try
			Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
			response.Close()
		Catch ex As Exception
			MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM PISOS")
		End Try
	End Function

	''' <summary>
	''' Identical to MandaMensajePisos apart from the bot, the chat and the failure message.
	''' </summary>
	Public Function MandaMensajeSupervisiont(ByVal ElCli As String)
		Dim desde As String = "<TELEGRAM_BOT_TOKEN_SUPERVISION>"
		Dim grupo As String = "<TELEGRAM_CHAT_ID_SUPERVISION>"
		Dim mensaje As String = "Ha entrado una tarea nueva de " + Trim(ElCli)

		Dim Uri As String = My.Settings.TelegramApi & "/bot" + desde + "/sendMessage?chat_id=" + grupo + " &text=" + mensaje

		Dim request As HttpWebRequest = CType(HttpWebRequest.Create(Uri), HttpWebRequest)

		Try
			Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
			response.Close()
		Catch ex As Exception
			MsgBox("NO SE PUEDE MANDAR EL MENSAJE A TELEGRAM SUPERVISION")
		End Try
	End Function

	''' <summary>
	''' Live search: three characters or fewer hide the list, for example "abc"; from "abcd" on,
	''' each keystroke runs a new query. Setting this box from code also fires this handler.
	''' </summary>
	Private Sub TextBoxcandinombre_TextChanged(sender As Object, e As EventArgs) Handles TextBoxcandinombre.TextChanged
		TopMost = True

		If Len(TextBoxcandinombre.Text) <= 3 Then
			ListBoxcandi.Visible = False
		End If
		If Len(TextBoxcandinombre.Text) > 3 Then
			ListBoxcandi.Visible = True

			Dim conn As New SqlConnection(CadenaConexionSYDANIA)
			conn.Open()
			If conn.State = ConnectionState.Open Then
				' Keeps unblocked, non-structure workers with no trTRABAJADOR in the current
				' company and centre. Because the name is wrapped in LIKE wildcards, a typed % or
				' _ also acts as a wildcard.
				Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, TRcodigo FROM TRABAJADOR WHERE (trestructura <> 'S' or trestructura is null)  AND
            (trTRABAJADOR is null) AND (trbloqueado = 'N' or trbloqueado is null) and 
            (trnombrecompleto like N'%' + @nombre + N'%') 
            and trempresa = @empresa  and trcentro = @centro 
            ORDER BY TRNOMBRECOMPLETO", conn)
				cmd.Parameters.AddWithValue("@nombre", TextBoxcandinombre.Text)
				cmd.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
				cmd.Parameters.AddWithValue("@centro", primercentroAG)
				Dim dtcand As New DataTable
				Dim dacand As New SqlDataAdapter(cmd)
				Try
					dacand.Fill(dtcand)
				Catch ex As Exception
					MsgBox("No se ha podido encontrar al trabajador por nombre", MsgBoxStyle.Critical)
					Cursor = Cursors.Default
					conn.Close()
					Exit Sub
				End Try
				' ValueMember TRcodigo is what ListBoxcandi_Click later reads back through
				' SelectedValue.
				With ListBoxcandi
					.DataSource = dtcand
					.DisplayMember = "TRNOMBRECOMPLETO"
					.ValueMember = "TRcodigo"
				End With
			Else
				MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
			End If
			conn.Close()

			' Clears the fields tied to a previous candidate, since the typed name no longer
			' matches them.
			TextBoxAGTTINT.Text = ""
			TextBoxNOMTRA.Text = ""
			ComboBoxagnptp.SelectedText = ""
			Cursor = Cursors.Default
		End If
	End Sub

	Private Sub TextBoxcanditti_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxcanditti.KeyPress
		' ChrW(Keys.Return) is the Enter key. Any other key is left to the text box.
		If e.KeyChar = ChrW(Keys.Return) Then
			' The bounds are compared as strings, character by character, not as numbers: numeric
			' text such as "10" passes, while an empty box or any non-numeric text gets "Solo numeros".
			If IsNumeric(TextBoxcanditti.Text) AndAlso TextBoxcanditti.Text > "0" And TextBoxcanditti.Text < "999999999" Then
				' Same filters as the name search, but matched on the exact code.
				ListBoxcandi.Visible = False
				Dim conn As New SqlConnection(CadenaConexionSYDANIA)
				conn.Open()
				If conn.State = ConnectionState.Open Then
					Dim cmd As New SqlCommand("SELECT TRNOMBRECOMPLETO, trcodigo FROM TRABAJADOR WHERE  (trestructura <> 'S' or trestructura is null) AND 
                                      (trabajador.trcodigo = @codigo) AND (TRBLOQUEADO IS NULL OR TRBLOQUEADO = 'N')
                                      and trtrabajador is null and trempresa = @empresa and trcentro = @centro  ", conn)
					cmd.Parameters.AddWithValue("@codigo", TextBoxcanditti.Text)
					cmd.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
					cmd.Parameters.AddWithValue("@centro", primercentroAG)

					Dim dtCand2 As New DataTable
					Dim daCand2 As New SqlDataAdapter(cmd)
					daCand2.Fill(dtCand2)
					Dim count2 As Integer = dtCand2.Rows.Count
					' With no match the method leaves before e.Handled is set, so focus stays in
					' the code box.
					If count2 = 0 Then
						MsgBox("No hay un candidato con ese número")
						Cursor = Cursors.Default
						conn.Close()
						Exit Sub
					Else
						' Setting the name fires TextBoxcandinombre_TextChanged, which may rerun
						' the search and show the list again. The next line therefore hides it
						' after the assignment.
						TextBoxcandinombre.Text = Convert.ToString(dtCand2.Rows(0).Item("TRNOMBRECOMPLETO"))
						ListBoxcandi.Visible = False
						conn.Close()
					End If
				Else
					MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
				End If
				Cursor = Cursors.Default
				' Stops the Enter character from reaching the text box once the lookup is done.
				e.Handled = True
				' Moves the user on to ComboBoxagnptp as the next field to fill.
				ActiveControl = ComboBoxagnptp
				ComboBoxagnptp.Select()
				ComboBoxagnptp.SelectedText = ""
				TextBoxAGTTINT.Text = ""
				TextBoxNOMTRA.Text = ""
			Else
				MsgBox("Solo numeros", MsgBoxStyle.Critical)
			End If
		End If
	End Sub

	''' <summary>
	''' Uses the selected list item to fill both the code box and the name box.
	''' </summary>
	Private Sub ListBoxcandi_Click(sender As Object, e As EventArgs) Handles ListBoxcandi.Click
		Dim conn As New SqlConnection(CadenaConexionPrivavia)
		conn.Open()
		If conn.State = ConnectionState.Open Then
			Cursor = Cursors.Default
		Else
			MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
			Exit Sub
		End If
		' Writing the code from code does not raise KeyPress, so the lookup by code is done here
		' instead.
		TextBoxcanditti.Text = ListBoxcandi.SelectedValue
		' The table is named with its database because this method opens CadenaConexionPrivavia,
		' not CadenaConexionSYDANIA.
		Dim cmd As New SqlCommand("SELECT TRNUMSS,TRNOMBRECOMPLETO,TRNIF,trcodigo FROM NO3001.dbo.Trabajador WHERE TRcodigo = @codigo and 
        trempresa = @empresa and trcentro = @centro ", conn)
		cmd.Parameters.AddWithValue("@codigo", TextBoxcanditti.Text)
		cmd.Parameters.AddWithValue("@empresa", Convert.ToString(varagempresa2))
		cmd.Parameters.AddWithValue("@centro", primercentroAG)

		Dim da As New SqlDataAdapter(cmd)
		Dim dt As New DataTable
		Try
			da.Fill(dt)
		Catch ex As Exception
			MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
			Cursor = Cursors.Default
			conn.Close()
			Exit Sub
		End Try
		conn.Close()
		ComboBoxagnptp.SelectedText = ""

		' With no row the list stays visible and the name box keeps the typed text.
		If dt.Rows.Count = 0 Then
			Cursor = Cursors.Default
			Exit Sub
		End If
		' As in the Enter handler, this assignment reruns the name search, so the list is hidden
		' after it.
		TextBoxcandinombre.Text = Convert.ToString(dt.Rows(0).Item("TRNOMBRECOMPLETO"))

		ListBoxcandi.Visible = False
		TextBoxAGTTINT.Text = ""
		TextBoxNOMTRA.Text = ""
	End Sub

	''' <summary>
	''' When the box is unchecked, departments with AG2PHOTEL other than 0 are left out; when it is
	''' checked, all departments are listed.
	''' </summary>
	Private Sub CheckBoxhoteles_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxhoteles.CheckedChanged
		Dim soloh
		If Not CheckBoxhoteles.Checked Then
			soloh = " where AG2PHOTEL = 0"
		Else
			soloh = ""
		End If
		Dim conn As New SqlConnection(CadenaConexionPrivavia)
		conn.Open()
		If conn.State = ConnectionState.Open Then
			Cursor = Cursors.Default
		Else
			MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
			Exit Sub
		End If
		' Each combo gets its own DataTable; binding both to one table would make them share a
		' position, so picking in one would change the other.
		Dim cmn1 As New SqlCommand("SELECT [AG2PID],[AG2PNOMBRE] FROM [PRIVAVIA].[dbo].[AG2PARAQUIEN] " & soloh & "
        order by AG2PNOMBRE", conn)
		Dim dt As New DataTable
		Dim da As New SqlDataAdapter(cmn1)
		da.Fill(dt)
		With ComboBoxDEP
			.DataSource = dt
			.DisplayMember = "AG2PNOMBRE"
			.ValueMember = "AG2PID"
			' Text is set after binding so the prompt shows instead of the first department.
			.Text = "Selecciona departamento"
		End With

		Dim cmn6 As New SqlCommand("SELECT [AG2PID],[AG2PNOMBRE] FROM [PRIVAVIA].[dbo].[AG2PARAQUIEN] " & soloh & "
        order by AG2PNOMBRE", conn)
		Dim dt6 As New DataTable
		Dim da6 As New SqlDataAdapter(cmn6)
		da6.Fill(dt6)
		With ComboBoxagdptnt
			.DataSource = dt6
			.DisplayMember = "AG2PNOMBRE"
			.ValueMember = "AG2PID"
			.Text = "Selecciona departamento"
		End With

		conn.Close()
	End Sub
	''' <summary>
	''' Same reload driven by CheckBoxhotelesn; both handlers refill both combos, so whichever box
	''' changed last sets the filter for both.
	''' </summary>
	Private Sub CheckBoxhotelesn_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxhotelesn.CheckedChanged
		Dim soloh
		If Not CheckBoxhotelesn.Checked Then
			soloh = " where AG2PHOTEL = 0"
		Else
			soloh = ""
		End If
		Dim conn As New SqlConnection(CadenaConexionPrivavia)
		conn.Open()
		If conn.State = ConnectionState.Open Then
			Cursor = Cursors.Default
		Else
			MsgBox("No se ha podido conectar al servidor", MsgBoxStyle.Critical)
			Exit Sub
		End If
		Dim cmn1 As New SqlCommand("SELECT [AG2PID],[AG2PNOMBRE] FROM [PRIVAVIA].[dbo].[AG2PARAQUIEN] " & soloh & "
        order by AG2PNOMBRE", conn)
		Dim dt As New DataTable
		Dim da As New SqlDataAdapter(cmn1)
		da.Fill(dt)
		With ComboBoxDEP
			.DataSource = dt
			.DisplayMember = "AG2PNOMBRE"
			.ValueMember = "AG2PID"
			.Text = "Selecciona departamento"
		End With

		Dim cmn6 As New SqlCommand("SELECT [AG2PID],[AG2PNOMBRE] FROM [PRIVAVIA].[dbo].[AG2PARAQUIEN] " & soloh & "
        order by AG2PNOMBRE", conn)
		Dim dt6 As New DataTable
		Dim da6 As New SqlDataAdapter(cmn6)
		da6.Fill(dt6)
		With ComboBoxagdptnt
			.DataSource = dt6
			.DisplayMember = "AG2PNOMBRE"
			.ValueMember = "AG2PID"
			.Text = "Selecciona departamento"
		End With

		conn.Close()
	End Sub

	Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Buttoncita.Click
		' Opens AgendaCitas without blocking this form.
		AgendaCitas.Show()
	End Sub
End Class
