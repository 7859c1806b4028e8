''' <summary>
''' The jobs of the Item Units screen, through the form as the menu program opens it, on the
''' database of db/ICItemUnits.sql. Each test sets its own rows.
''' </summary>
Public Class ItemUnitsTests
	Implements IDisposable

	Private ReadOnly frm As ICItemUnits

	''' <summary>
	''' xUnit builds a new instance for each test, so every test gets its own form, and the globals
	''' are reset here. That includes sAccess, which the theory below changes. They are set as the
	''' start program sets them, before the form is built.
	''' </summary>
	Public Sub New()
		sMenudesc = "Item Units"
		sCompName = "company"
		sUserId = "user"
		sAccess = "1111"
		sFormpara = "para"
		dsnCompType = "MariaDB"
		dsnCompStr = "Server=localhost;Database=itemunits;User ID=itemunits;Password=itemunits"
		' The folder of the assembly that holds ICItemUnits stands in for the start program's own
		' folder, Application.StartupPath.
		sComponentPath = IO.Path.GetDirectoryName(GetType(ICItemUnits).Assembly.Location)
		frm = New ICItemUnits
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		frm.Dispose()
	End Sub

	''' <summary>Empties the table, then runs the given statements.</summary>
	Private Sub SetRows(ParamArray statements() As String)
		' The delete always runs first, so each test starts from an empty table. Every statement
		' must return "", the success value of exec_sql.
		For Each statement In {"delete from ICItemUnits"}.Concat(statements)
			Assert.Equal("", exec_sql(dsnCompType, dsnCompStr, statement))
		Next
	End Sub

	Private Function Stored() As String
		Dim s = ""
		For Each r As DataRow In getdata(dsnCompType, dsnCompStr, "select * from ICItemUnits order by itemunitcode").Rows
			' DBNull joins as an empty string, so the row (1,'Box',0,null) reads "1,Box,0,;".
			s &= String.Join(",", r.ItemArray) & ";"
		Next
		Return s
	End Function

	Private Function Ctl(name As String) As Object
		' Searches nested controls too and takes the first match; an unknown name throws because
		' the array is empty.
		Return frm.Controls.Find(name, True)(0)
	End Function

	Private Sub Open()
		frm.Show()
		' Lets queued window messages be handled before the test reads the form.
		Application.DoEvents()
	End Sub

	Private Function Listed() As String
		Dim s = ""
		For Each r As DataGridViewRow In Ctl("GridFind").Rows
			' The grid's blank new-entry row is skipped; cell 0 is the code and cell 1 the
			' description, e.g. "2 Piece;".
			If Not r.IsNewRow Then s &= r.Cells(0).Value & " " & r.Cells(1).Value & ";"
		Next
		Return s
	End Function

	''' <summary>Raises the grid's cell double-click on a row, -1 being the header.</summary>
	Private Sub Pick(row As Integer)
		Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Static
		Dim grid = Ctl("GridFind")
		' Reads the protected Events list of the grid to reach its handlers without a real mouse
		' double-click.
		Dim handlers As ComponentModel.EventHandlerList = GetType(ComponentModel.Component).GetProperty("Events", flags).GetValue(grid)
		' The key is the private static field of DataGridView; if no handler is attached, the
		' lookup gives Nothing and the invoke throws.
		handlers(GetType(DataGridView).GetField("CellDoubleClickEvent", flags).GetValue(Nothing)).DynamicInvoke(grid, New DataGridViewCellEventArgs(0, row))
	End Sub

	''' <summary>Clicks a button and closes the message box it opens; returns the box's caption.</summary>
	Private Function ClickAnswered(button As String) As String
		Dim caption = ""
		' PerformClick blocks while a modal box is open, but the box's own loop still runs this
		' timer. Any form other than frm is taken as the box. If no box opens, the caption stays
		' "".
		Dim t As New Timer With {.Interval = 300}
		AddHandler t.Tick, Sub()
							   For Each f As Form In Application.OpenForms
								   If f IsNot frm Then caption = f.Text : f.Close() : t.Stop() : Exit For
							   Next
						   End Sub
		t.Start()
		Ctl(button).PerformClick()
		t.Dispose()
		Return caption
	End Function

	<Fact>
	Public Sub OpenListsUnitsNotCancelledInCodeOrder()
		SetRows("insert into ICItemUnits values (2,'Piece',0,0),(1,'Box',0,null),(3,'Gone',0,1)")
		Open()
		' The caption expected is sMenudesc @ sCompName (sUserId) followed by the assembly
		' version.
		Assert.Equal("Item Units @ company (user) Ver. 1.0.0.0", frm.Text)
		Assert.Equal("para", frm.Tag)
		Assert.Equal("1 Box;2 Piece;", Listed())
		Assert.Equal("0", Ctl("itemunitcode").Text)
		Assert.True(Ctl("cmdNew").Enabled)
		Assert.False(Ctl("cmdEdt").Enabled)
	End Sub

	<Theory>
	<InlineData("0100", False, True)>
	<InlineData("1000", True, False)>
	Public Sub AccessDigitsEnableNewAndEdit(access As String, newEnabled As Boolean, editEnabled As Boolean)
		SetRows("insert into ICItemUnits values (1,'Box',0,0)")
		sAccess = access
		Open()
		' A unit is picked first so that Edit has a row it could act on.
		Pick(0)
		Assert.Equal(newEnabled, CBool(Ctl("cmdNew").Enabled))
		Assert.Equal(editEnabled, CBool(Ctl("cmdEdt").Enabled))
	End Sub

	<Fact>
	Public Sub SearchListsMatchingDescriptions()
		SetRows("insert into ICItemUnits values (1,'Box',0,0),(2,'Piece',0,0),(3,'Boxes',0,0)")
		Open()
		Ctl("FindStr").Text = "o'x"
		Assert.Equal("1 Box;3 Boxes;", Listed())
		exec_sql(dsnCompType, dsnCompStr, "delete from ICItemUnits where itemunitcode=3")
		Ctl("Find_Now").PerformClick()
		Assert.Equal("1 Box;", Listed())
	End Sub

	<Fact>
	Public Sub PickShowsTheRowAndTheHeaderOrEmptyRowChangeNothing()
		SetRows("insert into ICItemUnits values (1,'Box',0,0),(2,'Piece',0,0)")
		Open()
		Pick(-1)
		' With two rows, index 2 is the blank new-entry row, and -1 is the header.
		Pick(2)
		Assert.Equal("0", Ctl("itemunitcode").Text)
		Assert.False(Ctl("cmdEdt").Enabled)
		Pick(1)
		Assert.Equal("2", Ctl("itemunitcode").Text)
		Assert.Equal("Piece", Ctl("itemunitdesc").Text)
		Assert.True(Ctl("cmdEdt").Enabled)
	End Sub

	<Fact>
	Public Sub AddProposesNextCodeAndSaves()
		SetRows()
		Open()
		Ctl("cmdNew").PerformClick()
		Assert.Equal("1", Ctl("itemunitcode").Text)
		Assert.False(Ctl("itemunitdesc").ReadOnly)
		' The saved description is expected to be "Box", without the quote or the trailing space.
		Ctl("itemunitdesc").Text = "Bo'x "
		Ctl("FindStr").Text = "x"
		Ctl("cmdSav").PerformClick()
		Assert.Equal("1,Box,0,0;", Stored())
		Assert.Equal("1 Box;", Listed())
		Ctl("cmdNew").PerformClick()
		Assert.Equal("2", Ctl("itemunitcode").Text)
		' Another user takes the proposed code before the save.
		exec_sql(dsnCompType, dsnCompStr, "insert into ICItemUnits values (2,'Piece',0,0)")
		Ctl("itemunitdesc").Text = "Crate"
		Assert.Equal("", ClickAnswered("cmdSav"))
		Assert.Equal("1,Box,0,0;2,Piece,0,0;3,Crate,0,0;", Stored())
	End Sub

	<Fact>
	Public Sub SaveWithEmptyDescriptionWarnsAndStoresNothing()
		SetRows()
		Open()
		Ctl("cmdNew").PerformClick()
		Ctl("itemunitdesc").Text = "  "
		Assert.Equal("WARNING", ClickAnswered("cmdSav"))
		Assert.Equal("", Stored())
	End Sub

	<Fact>
	Public Sub DatabaseErrorIsShownAndStopsTheSave()
		SetRows()
		Open()
		Ctl("cmdNew").PerformClick()
		' The trailing backslash makes the statement fail. The test expects a row with code 1 and
		' a null description to remain, and a second save to fill it.
		Ctl("itemunitdesc").Text = "Box\"
		Assert.NotEqual("", ClickAnswered("cmdSav"))
		Assert.Contains("SQL syntax", sErrMessage)
		Assert.Equal("1,,,0;", Stored())
		Assert.True(Ctl("cmdSav").Enabled)
		Ctl("itemunitdesc").Text = "Box"
		Ctl("cmdSav").PerformClick()
		Assert.Equal("1,Box,0,0;", Stored())
	End Sub

	<Fact>
	Public Sub EditUpdatesThePickedUnit()
		SetRows("insert into ICItemUnits values (1,'Box',0,0),(2,'Piece',0,0)")
		Open()
		Pick(1)
		Ctl("FindStr").Text = "Pi"
		Ctl("cmdEdt").PerformClick()
		Assert.False(Ctl("itemunitdesc").ReadOnly)
		Ctl("itemunitdesc").Text = "Pieces"
		Ctl("cmdSav").PerformClick()
		Assert.Equal("1,Box,0,0;2,Pieces,0,0;", Stored())
	End Sub

	<Fact>
	Public Sub CancelDropsTheEntry()
		SetRows("insert into ICItemUnits values (1,'Box',0,0)")
		Open()
		Ctl("cmdNew").PerformClick()
		Ctl("itemunitdesc").Text = "Piece"
		Ctl("cmdRev").PerformClick()
		Assert.Equal("1,Box,0,0;", Stored())
		' Cancel returns the code to "0" and the description to read-only, storing nothing.
		Assert.Equal("0", Ctl("itemunitcode").Text)
		Assert.True(Ctl("itemunitdesc").ReadOnly)
	End Sub

	<Fact>
	Public Sub RefreshListsAgain()
		SetRows("insert into ICItemUnits values (1,'Box',0,0)")
		Open()
		SetRows("insert into ICItemUnits values (2,'Piece',0,0)")
		Ctl("btnRefresh").PerformClick()
		' Refresh must show only Piece, since the second SetRows emptied the table.
		Assert.Equal("2 Piece;", Listed())
	End Sub

	<Fact>
	Public Sub CloseClosesTheScreen()
		SetRows()
		Open()
		Ctl("cmdExt").PerformClick()
		' A shown, non-modal form is disposed when it closes.
		Assert.True(frm.IsDisposed)
	End Sub

	' Runs in a message loop as the start does; Mono's SendKeys needs a window manager on the display.
	<Fact>
	Public Sub EnterMovesOnAsTab()
		SetRows()
		Dim focused = ""
		Dim ticks = 0
		' Tick 2 focuses the search box and sends Enter; tick 4 reads the active control and
		' closes the form. Closing ends Application.Run.
		Dim t As New Timer With {.Interval = 300}
		AddHandler t.Tick, Sub()
							   ticks += 1
							   If ticks = 2 Then Ctl("FindStr").Focus() : SendKeys.Send("{ENTER}")
							   If ticks = 4 Then focused = frm.ActiveControl.Name : frm.Close()
						   End Sub
		t.Start()
		Application.Run(frm)
		t.Dispose()
		Assert.Equal("GridFind", focused)
	End Sub

	<Fact>
	Public Sub ResizeCentresOnTheWorkingArea()
		SetRows()
		Open()
		' Shrinking the height raises the resize that is expected to re-centre the form.
		frm.Height -= 100
		Dim area = Screen.FromControl(frm).WorkingArea
		' Twice the distance between the centres of the form and of the area, rounding allowed.
		Assert.InRange(2 * frm.Top + frm.Height - 2 * area.Top - area.Height, -1, 1)
		Assert.InRange(2 * frm.Left + frm.Width - 2 * area.Left - area.Width, -1, 1)
	End Sub
End Class
