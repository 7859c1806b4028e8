''' <summary>
''' Maintains the ICItemUnits table of item units. A search grid lists units that are not cancelled,
''' and a double-click loads one into the code and description boxes. New, Edit, Save and Revert
''' drive two shared flags, AddMode and CurRec, and each handler sets them before calling RefrForm
''' to reload the fields and then ActiForm, which calls ButtRefr, to set what is editable and which
''' buttons are enabled. Saving a new unit inserts a stub row under the next free code and then
''' updates its description, while an edit only updates. Reads go through getdata, and writes go
''' through exec_sql, whose returned text counts as an error when it is not blank.
''' </summary>
Public Class ICItemUnits
	Dim ActiInit As VariantType
	''' <summary>
	''' CurRec is used as a flag through its numeric value: Empty (0) means no stored unit is loaded
	''' or a new one is being entered, and Null (1) means an existing row is loaded, so tests such
	''' as CurRec &gt; 0 mean "a stored unit is loaded".
	''' </summary>
	Dim CurRec As VariantType
	''' <summary>
	''' AddMode is Empty (0) while browsing and Null (1) while the description is open for entry,
	''' whether for a new unit or an edit.
	''' </summary>
	Dim AddMode As VariantType
	Dim misErrors As VariantType
	Dim mQuery As String
	Dim MaxCode As VariantType
	Dim CurrCode As VariantType
	''' <summary>
	''' Holds the last search result, and the grid binds to its DefaultView.
	''' </summary>
	Dim dtFindHelpData As DataTable
	Dim mFindQuery As String
	Dim mFindCond As String

	'Button Auth Var
	Dim AlowAdd As Boolean
	Dim AlowEdt As Boolean
	Dim AlowDel As Boolean
	Dim AlowPrnt As Boolean

	''' <summary>
	''' Enter in a text box, combo box or date picker is turned into Tab to move to the next field,
	''' and returning True keeps the form from seeing the Enter. The key is read from WParam, which
	''' carries no modifier bits, so Shift+Enter is handled the same way.
	''' </summary>
	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
		Dim KeyCode As Keys = CType(msg.WParam.ToInt32, Keys)
		Select Case KeyCode
			Case Keys.Enter
				Dim afind As String = Me.ActiveControl.GetType.Name.Trim.ToUpper
				If afind = "TextBox".ToUpper Then
					SendKeys.Send("{tab}")
					Return True
				ElseIf afind = "ComboBox".ToUpper Then
					SendKeys.Send("{tab}")
					Return True
				ElseIf afind = "DateTimePicker".ToUpper Then
					SendKeys.Send("{tab}")
					Return True
				Else
					Return MyBase.ProcessCmdKey(msg, keyData)
				End If
			Case Else
				Return MyBase.ProcessCmdKey(msg, keyData)
		End Select

	End Function

	''' <summary>
	''' Centres the form on its screen's working area: a 1920x1040 area at 0,0 with a 600x400 form
	''' gives Top 320 and Left 660.
	''' </summary>
	Private Sub ICItemUnits_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		Dim desktopsize As Rectangle
		desktopsize = Screen.FromControl(Me).WorkingArea()
		Me.Top = desktopsize.Top + CInt((desktopsize.Height / 2) - (Me.Height / 2))
		Me.Left = desktopsize.Left + CInt((desktopsize.Width / 2) - (Me.Width / 2))

	End Sub

	Private Sub ICItemUnits_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Dim asmfileinfo
		Dim asmName As String
		Dim FileVersionNumber As String = ""
		asmName = Me.GetType.Assembly.GetName.Name
		asmName = asmName & ".dll"
		' The version stays blank when the assembly file is not found under sComponentPath.
		If System.IO.File.Exists(sComponentPath & "\" & asmName) Then
			asmfileinfo = FileVersionInfo.GetVersionInfo(sComponentPath & "\" & asmName)
			FileVersionNumber = asmfileinfo.FileVersion
		End If

		Me.Text = sMenudesc & " @ " & sCompName & " (" & sUserId & ") Ver. " & FileVersionNumber
		Me.Tag = sFormpara

		'Button Auth
		AlowAdd = Mid(sAccess, 1, 1) = "1"
		' The first four characters of sAccess grant add, edit, delete and print in that order
		' when they are "1", so "1101" denies only delete; a position past the end of the string
		' reads as "" and denies.
		AlowEdt = Mid(sAccess, 2, 1) = "1"
		AlowDel = Mid(sAccess, 3, 1) = "1"
		AlowPrnt = Mid(sAccess, 4, 1) = "1"

		ActiInit = VariantType.Empty
		CurRec = VariantType.Empty
		AddMode = VariantType.Empty
		' The grid is filled first, and the code is set to 0 so that RefrForm, with CurRec Empty,
		' only clears the description before ActiForm sets browse mode.
		FindNow()
		itemunitcode.Text = 0
		RefrForm()
		ActiForm()

	End Sub
	''' <summary>
	''' And binds tighter than Or, so the body runs when browsing or when entering a new unit;
	''' during an edit (both flags Null) it does nothing and keeps the typed text. The description
	''' is reloaded only when CurRec &gt; 0.
	''' </summary>
	Private Sub RefrForm()
		Dim rSet As DataTable
		If AddMode = VariantType.Empty Or AddMode = VariantType.Null And CurRec = VariantType.Empty Then
			itemunitdesc.Text = ""
			If CurRec <= 0 Then
				Exit Sub
			End If
			mQuery = "select * from ICItemUnits where itemunitcode=" & Val(itemunitcode.Text) & " "
			rSet = getdata(dsnCompType, dsnCompStr, mQuery)
			If rSet.Rows.Count >= 1 Then
				itemunitdesc.Text = IIf(IsDBNull(rSet.Rows(0).Item("itemunitdesc")), "", rSet.Rows(0).Item("itemunitdesc"))
			End If
		End If
	End Sub
	''' <summary>
	''' The code box stays read-only in both modes because codes come from max + 1 or from the grid;
	''' only entry mode unlocks the description.
	''' </summary>
	Private Sub ActiForm()
		ButtRefr()
		If AddMode = VariantType.Empty Then
			Cntr.Enabled = True
			itemunitcode.ReadOnly = True
			itemunitdesc.ReadOnly = True
		Else
			Cntr.Enabled = True
			itemunitcode.ReadOnly = True
			itemunitcode.TabStop = False
			itemunitdesc.ReadOnly = False
			itemunitdesc.Focus()
		End If
	End Sub
	''' <summary>
	''' All buttons except Exit are disabled first. Browse mode then enables New by the add right
	''' and Edit only with the edit right and a loaded unit, and entry mode enables Save and Revert.
	''' </summary>
	Private Sub ButtRefr()
		cmdNew.Enabled = False
		cmdEdt.Enabled = False
		cmdSav.Enabled = False
		cmdRev.Enabled = False
		cmdExt.Enabled = True
		If AddMode = VariantType.Empty Then
			cmdNew.Enabled = AlowAdd
			cmdEdt.Enabled = AlowEdt And CurRec > 0
			cmdSav.Enabled = False
			cmdRev.Enabled = False
			cmdExt.Enabled = True
		Else
			cmdSav.Enabled = True
			cmdRev.Enabled = True
		End If
	End Sub
	Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
		Dim rSet As DataTable
		' The next code is max + 1, and an empty table gives 1. For example, a max of 7 gives 8.
		' Save works the code out again, as another user may have taken it meanwhile.
		itemunitcode.Text = 0
		mQuery = "Select max(itemunitcode) As MaxCode From ICItemUnits "
		rSet = getdata(dsnCompType, dsnCompStr, mQuery)
		If rSet.Rows.Count >= 1 Then
			If Not IsDBNull(rSet.Rows(0).Item("MaxCode")) Then
				itemunitcode.Text = rSet.Rows(0).Item("MaxCode")
			End If
		End If
		itemunitcode.Text = Val(itemunitcode.Text) + 1
		CurRec = VariantType.Empty
		AddMode = VariantType.Null
		' With CurRec Empty and AddMode Null, RefrForm clears the description and stops before its
		' lookup.
		RefrForm()
		ActiForm()
	End Sub

	Private Sub cmdEdt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdt.Click
		' Edit skips RefrForm so the loaded description stays, and CurRec Null makes Save update
		' this row instead of taking a new code.
		AddMode = VariantType.Null
		CurRec = VariantType.Null
		ActiForm()
	End Sub
	Private Sub cmdsav_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSav.Click
		Dim rSet As DataTable
		Dim SaveRec As Boolean
		misErrors = VariantType.Empty
		' A blank or whitespace-only description stops the save and returns focus to it, still in
		' entry mode.
		If misErrors <= 0 And Len(Trim(itemunitdesc.Text)) <= 0 Then
			MsgBox("Location Name not properly entered!", MsgBoxStyle.OkOnly, "WARNING")
			misErrors = misErrors + 1
		End If
		If misErrors > 0 Then
			itemunitdesc.Focus()
			Exit Sub
		End If
		SaveRec = True
		' A new unit or a blank code gets a fresh max + 1: if another user saved 8 after the form
		' showed 8, this save uses 9.
		If Len(Trim(itemunitcode.Text)) <= 0 Or CurRec = VariantType.Empty Then
			itemunitcode.Text = 0
			mQuery = "Select max(itemunitcode) as MaxCode From ICItemUnits "
			rSet = getdata(dsnCompType, dsnCompStr, mQuery)
			If rSet.Rows.Count >= 1 Then
				If Not IsDBNull(rSet.Rows(0).Item("MaxCode")) Then
					itemunitcode.Text = rSet.Rows(0).Item("MaxCode")
				End If
			End If
			itemunitcode.Text = Val(itemunitcode.Text) + 1
		End If
		' If an edited row has vanished, the count is 0 and the insert branch recreates it under
		' the same code.
		mQuery = "Select itemunitcode from ICItemUnits where itemunitcode=" & Val(itemunitcode.Text) & " "
		rSet = getdata(dsnCompType, dsnCompStr, mQuery)
		' A new unit always inserts its stub row, so a code taken by now fails on the key instead
		' of being written over; an edit updates its existing row.
		If rSet.Rows.Count <= 0 Or CurRec = VariantType.Empty Then
			mQuery = "Insert Into ICItemUnits"
			mQuery += "(itemunitcode,iscancel) "
			mQuery += "values(" & Val(itemunitcode.Text) & ","
			mQuery += "0"
			mQuery += ")"
			sErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
			If Len(Trim(sErrMessage)) > 0 Then
				SaveRec = False
				MsgBox(sErrMessage, MsgBoxStyle.OkOnly)
				Exit Sub
			End If
			' The row is now this entry's own: a save again after an error updates it.
			CurRec = VariantType.Null
		End If
		If SaveRec Then
			' Apostrophes are removed so the text cannot end the quoted literal, and every save
			' resets inactive and iscancel to 0.
			mQuery = "Update ICItemUnits Set itemunitdesc='" & Trim(Replace(itemunitdesc.Text, "'", "")) & "',"
			mQuery += "inactive=0,"
			mQuery += "iscancel=0 "
			mQuery += "Where itemunitcode=" & Val(itemunitcode.Text) & " "
			sErrMessage = exec_sql(dsnCompType, dsnCompStr, mQuery)
			If Len(Trim(sErrMessage)) > 0 Then
				SaveRec = False
				MsgBox(sErrMessage, MsgBoxStyle.OkOnly)
				Exit Sub
			End If
		End If
		If Not SaveRec Then
			Exit Sub
		End If
		' Only a save where both statements succeed returns to browse mode; an error exits above
		' with entry mode still on.
		AddMode = VariantType.Empty
		CurRec = VariantType.Empty
		itemunitcode.Text = 0
		FindNow()
		RefrForm()
		ActiForm()
	End Sub
	''' <summary>
	''' Revert writes nothing, drops the entry and returns to browse mode with no unit loaded.
	''' </summary>
	Private Sub cmdrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRev.Click
		CurRec = VariantType.Empty
		AddMode = VariantType.Empty
		itemunitcode.Text = 0
		FindNow()
		RefrForm()
		ActiForm()
	End Sub

	''' <summary>
	''' Performs the same reset as Revert and reruns the search with the current filter text.
	''' </summary>
	Private Sub cmdrefr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
		CurRec = VariantType.Empty
		AddMode = VariantType.Empty
		itemunitcode.Text = 0
		FindNow()
		RefrForm()
		ActiForm()
	End Sub
	Private Sub cmdext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExt.Click
		Me.Close()
	End Sub

	Private Sub Find_Now_Click(sender As Object, e As EventArgs) Handles Find_Now.Click
		FindNow()
	End Sub

	Private Sub FindNow()
		' A search clears the current code only when no unit is picked or being entered.
		If AddMode = VariantType.Empty And CurRec <= 0 Then itemunitcode.Text = 0
		' Rows with iscancel above 0 are hidden, and a null counts as not cancelled. The UnitCode
		' alias is what the double-click reads.
		mFindQuery = "select itemunitcode as UnitCode,itemunitdesc as Description from ICItemUnits "
		mFindQuery += "where (iscancel is null or iscancel<=0) "
		' The filter matches anywhere in the description, and a blank filter lists every row that
		' is not cancelled.
		mFindCond = Trim(Replace(FindStr.Text, "'", ""))
		If Len(Trim(mFindCond)) <> 0 Then
			mFindQuery += "and itemunitdesc like '%" & Trim(mFindCond) & "%' "
		End If
		mFindQuery += "order by itemunitcode "

		dtFindHelpData = getdata(dsnCompType, dsnCompStr, mFindQuery)
		GridFind.DataSource = dtFindHelpData.DefaultView

		SetupGridFindView()
	End Sub

	''' <summary>
	''' Columns are addressed as 0 and 1, which assumes the two-column query from FindNow.
	''' </summary>
	Private Sub SetupGridFindView()
		Dim DGVstyle As System.Windows.Forms.DataGridViewCellStyle = GridFind.ColumnHeadersDefaultCellStyle
		DGVstyle.BackColor = Color.Navy
		DGVstyle.ForeColor = Color.White
		DGVstyle.Font = New Font(GridFind.Font, FontStyle.Bold)
		DGVstyle.Alignment = DataGridViewContentAlignment.MiddleCenter

		DGVstyle = Nothing

		With GridFind
			.ReadOnly = True
			.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
			.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
			.CellBorderStyle = DataGridViewCellBorderStyle.Single
			.GridColor = Color.Black
			.RowHeadersVisible = False

			'Selection Style
			.SelectionMode = DataGridViewSelectionMode.CellSelect
			.MultiSelect = True

			' Set Column style
			.Columns(0).Width = 70
			' Set Column style
			.Columns(0).DefaultCellStyle.BackColor = Color.Lavender

			' Set Column style
			.Columns(1).Width = 250
			' Set Column style
			.Columns(1).DefaultCellStyle.BackColor = Color.Lavender

		End With
	End Sub

	''' <summary>
	''' The search reruns on every keystroke.
	''' </summary>
	Private Sub Findstr_TextChanged(sender As Object, e As EventArgs) Handles FindStr.TextChanged
		FindNow()
	End Sub

	Private Sub GridFind_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridFind.CellDoubleClick
		' RowIndex is -1 on the header row, so header double-clicks load nothing, and neither does
		' a code of 0.
		If GridFind.Rows.Count > 0 And e.RowIndex >= 0 Then
			With GridFind
				If Not IsDBNull(.Rows(e.RowIndex).Cells("UnitCode").Value) Then
					itemunitcode.Text = Val(.Rows(e.RowIndex).Cells("UnitCode").Value)
				End If

			End With
		End If
		If Val(itemunitcode.Text) <> 0 Then
			' Picking a unit abandons any entry in progress, and with CurRec Null (1) RefrForm
			' fetches the row's description.
			CurRec = VariantType.Null
			AddMode = VariantType.Empty
			RefrForm()
			ActiForm()
		End If
	End Sub

	Private Sub gridfind_DoubleClick(sender As Object, e As EventArgs) Handles GridFind.DoubleClick

	End Sub

	Private Sub GridFind_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridFind.CellContentClick

	End Sub
End Class
