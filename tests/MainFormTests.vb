''' <summary>
''' Drives MainForm as a user does, on a fresh copy of the empty database that ships. A block's Tag
''' is city, row and column, 0-based: "212" is Greywood, row 2, column 3.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    Private ReadOnly dir As String = AppDomain.CurrentDomain.BaseDirectory
    Private f As MainForm

    Public Sub New()
        ' xUnit builds a new instance for each test, so overwriting df2_Map.db with the shipped
        ' empty.db here gives every test its own empty database.
        File.Copy(Path.Combine(dir, "empty.db"), Path.Combine(dir, "df2_Map.db"), True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' f stays Nothing when a test fails before Start, so only a form that was actually created
        ' is disposed.
        If f IsNot Nothing Then f.Dispose()
    End Sub

    Private Sub Start(Optional seed As String = "")
        ' Seeding runs before MainForm is built, so the rows are already there when the form first
        ' loads.
        If seed <> "" Then Query(seed)
        f = New MainForm()
        f.Show()
    End Sub

    Private Function Query(sql As String) As List(Of String)
        Dim rows As New List(Of String)
        ' Each call opens its own connection. Every result row becomes its fields joined by single
        ' spaces, so (23, 'Bank') reads "23 Bank". Insert-only seeds return no rows, and the list
        ' comes back empty.
        Using conn As New SQLiteConnection("Data Source=" & Path.Combine(dir, "df2_Map.db"))
            conn.Open()
            Using cmd As New SQLiteCommand(sql, conn), reader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join(" ", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i).ToString())))
                End While
            End Using
        End Using
        Return rows
    End Function

    Private Function Block(tag As String) As Button
        ' First throws if no button carries the tag. Untagged buttons give CStr(Nothing) = "",
        ' which never matches a non-empty tag.
        Return f.Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = tag)
    End Function

    Private Function GridRows() As List(Of String)
        ' Cell 0 and cell 1 are joined with one space, the same format Query uses, so grid and
        ' database results compare against the same strings.
        Return f.grid1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(0).Value.ToString() & " " & r.Cells(1).Value.ToString()).ToList()
    End Function

    Private Sub Edit(tag As String, bldg As String)
        f.rbEdit.Checked = True
        ' An empty tag skips the block click, which leaves row and column blank for the
        ' empty-input cases.
        If tag <> "" Then Block(tag).PerformClick()
        f.txBldg.Text = bldg
    End Sub

    Private Sub ClickEach(status As String, ParamArray buttons() As Button)
        For Each button In buttons
            ' Blanking the status first proves that this click wrote the message, not an earlier
            ' one.
            f.ToolStripStatusLabel1.Text = ""
            button.PerformClick()
            Assert.Equal(status, f.ToolStripStatusLabel1.Text)
        Next
    End Sub

    ''' <summary>Clicks Clear DB and answers its questions in turn; returns how many were asked.</summary>
    Private Function ClearDB(ParamArray answers() As String) As Integer
        Dim asked = 0
        ' The form's Clear DB questions are modal, but their message loop still fires this timer's
        ' Tick every 50 ms. Each tick answers whatever dialog is open with the next entry of
        ' answers. If more questions appear than answers were given, indexing answers throws.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' ToList takes a snapshot, because clicking an answer closes that form and changes
                ' OpenForms while it is being walked.
                For Each box In Application.OpenForms.OfType(Of Form)().Where(Function(x) x IsNot f).ToList()
                    ' Replace drops the "&" access-key marker, so "&Yes" matches "Yes".
                    box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answers(asked)).PerformClick()
                    asked += 1
                Next
            End Sub
        timer.Start()
        f.Button2.PerformClick()
        timer.Dispose()
        Return asked
    End Function

    ''' <summary>
    ''' Greywood block 23 holds two buildings; Albandale holds Bank at the same row and column, and
    ''' SouthMoorhurst holds Mall at 45. That gives three distinct names across three cities.
    ''' </summary>
    Private Const Seeded As String = "insert into Greywood values (23, 'Bank'); insert into Greywood values (23, 'Inn'); insert into Albandale values (23, 'Bank'); insert into SouthMoorhurst values (45, 'Mall')"

    <Fact>
    Public Sub StartShowsTheMapTheGreywoodTableAndSearchMode()
        Start("insert into Greywood values (11, 'Inn'); insert into Albandale values (11, 'Bank')")
        ' codes is indexed by the city number that leads each tag.
        Dim codes = {"RW", "AL", "GW", "LW", "DB", "CP", "AB", "DV", "WM", "HB", "DH", "SM"}
        For city = 0 To 11
            For rw = 0 To 5
                For cl = 0 To 5
                    Dim b = Block(city.ToString() & rw & cl)
                    Assert.Equal(codes(city), b.Text)
                    ' Cities sit four to a band, 240 px apart, and blocks sit 40 px apart. Tag
                    ' "1154" is city 11, row 5, column 4: x = 9 + 3*240 + 4*40 = 889, y = 9 +
                    ' 2*240 + 5*40 = 689.
                    Assert.Equal(New Point(9 + (city Mod 4) * 240 + cl * 40, 9 + (city \ 4) * 240 + rw * 40), b.Location)
                Next
            Next
        Next
        ' 12 cities of 6 by 6 blocks make 432 buttons. Counting only tagged buttons leaves out
        ' Button1 to Button3.
        Assert.Equal(432, f.Controls.OfType(Of Button)().Count(Function(b) b.Tag IsNot Nothing))
        Assert.Equal({"cityRC", "bldg"}, f.grid1.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText))
        ' Only the Greywood row appears; Albandale's row at the same position is not shown at
        ' start.
        Assert.Equal({"11 Inn"}, GridRows())
        Assert.True(f.rbSearch.Checked)
        Assert.All(New Control() {f.txBldg, f.txRow, f.txColumn, f.Button1, f.Button2, f.Button3}, Sub(c) Assert.False(c.Enabled))
    End Sub

    <Fact>
    Public Sub EditEnablesBldgAndButtonsAndSearchDisablesThem()
        Start()
        Dim editable = New Control() {f.txBldg, f.Button1, f.Button2, f.Button3}
        f.rbEdit.Checked = True
        Assert.All(editable, Sub(c) Assert.True(c.Enabled))
        ' Row and column stay read-only even in edit mode; only block clicks fill them.
        Assert.False(f.txRow.Enabled Or f.txColumn.Enabled)
        f.rbSearch.Checked = True
        Assert.All(editable, Sub(c) Assert.False(c.Enabled))
    End Sub

    <Fact>
    Public Sub BlockClickFillsRowColumnCityAndFlipsOnlyItsBorder()
        Start()
        Block("212").PerformClick()
        Assert.Equal({"2", "3", "Greywood"}, {f.txRow.Text, f.txColumn.Text, f.ComboBox1.Text})
        Assert.Equal(Color.Blue, Block("212").FlatAppearance.BorderColor)
        Block("1154").PerformClick()
        ' The tag is 0-based but the boxes are 1-based: row 5, column 4 of city 11 shows as 6 and
        ' 5.
        Assert.Equal({"6", "5", "South Moorhurst"}, {f.txRow.Text, f.txColumn.Text, f.ComboBox1.Text})
        ' A second block's click leaves 212 blue, so each click toggles only its own border.
        ' Clicking 212 again turns it black.
        Assert.Equal(Color.Blue, Block("212").FlatAppearance.BorderColor)
        Assert.Equal(Color.Black, Block("000").FlatAppearance.BorderColor)
        Block("212").PerformClick()
        Assert.Equal(Color.Black, Block("212").FlatAppearance.BorderColor)
    End Sub

    <Fact>
    Public Sub ChoosingACityShowsItsTableOrderedByCityRC()
        Start("insert into WestMoledale values (45, 'Mall'); insert into WestMoledale values (12, 'Bank')")
        ' Setting SelectedItem alone refreshes the grid. 45 was inserted first yet lists last,
        ' which shows the order comes from cityRC.
        f.ComboBox1.SelectedItem = "West Moledale"
        Assert.Equal({"12 Bank", "45 Mall"}, GridRows())
    End Sub

    <Fact>
    Public Sub AddStoresTheTitleCasedNameAtRowAndColumnAndRefreshes()
        Start()
        ' Row 2, column 3 is stored as cityRC 23, and "bANK of x" is stored title-cased.
        Edit("212", "bANK of x")
        f.Button1.PerformClick()
        Assert.Equal("Status : Added Bank Of X To Greywood", f.ToolStripStatusLabel1.Text)
        Assert.Equal({"23 Bank Of X"}, Query("select cityRC, bldg from Greywood"))
        Assert.Equal({"23 Bank Of X"}, GridRows())
        Assert.Equal("Bank Of X" & vbCrLf, f.ToolTip1.GetToolTip(Block("212")))
        Assert.Contains("Bank Of X", f.txBldg.AutoCompleteCustomSource.Cast(Of String)())

        ' Enter in Bldg adds the same way and clears the box.
        f.txBldg.Text = "inn"
        f.txBldg.Focus()
        Application.DoEvents()
        ' OnKeyDown is protected, so reflection raises the key event as a real Enter press would.
        ' Focus and DoEvents let focus settle on the box first.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.txBldg, {New KeyEventArgs(Keys.Enter)})
        Assert.Equal({"23 Bank Of X", "23 Inn"}, Query("select cityRC, bldg from Greywood"))
        Assert.Equal("", f.txBldg.Text)
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheNameAtRowAndColumnAndRefreshes()
        ' The extra Greywood 12 Bank row and Albandale 23 Bank show that removal touches only the
        ' chosen city at that row and column.
        Start(Seeded & "; insert into Greywood values (12, 'Bank'); insert into bldgAC values ('Bank')")
        Edit("212", "bank")
        f.Button3.PerformClick()
        Assert.Equal("Status : Removed Bank From Greywood", f.ToolStripStatusLabel1.Text)
        Assert.Equal({"12 Bank", "23 Inn"}, Query("select cityRC, bldg from Greywood order by cityRC"))
        Assert.Equal({"12 Bank", "23 Inn"}, GridRows())
        Assert.Equal("Inn" & vbCrLf, f.ToolTip1.GetToolTip(Block("212")))
        Assert.Equal({"23 Bank"}, Query("select cityRC, bldg from Albandale"))
    End Sub

    <Fact>
    Public Sub EmptyRowColumnOrBuildingStoresNothing()
        Start()
        ' With no block clicked, both Add and Remove report empty input. With an empty name, Add
        ' reports it too.
        Edit("", "bank")
        ClickEach("Status : Empty Row/Column and/or Building", f.Button1, f.Button3)
        Edit("212", "")
        ClickEach("Status : Empty Row/Column and/or Building", f.Button1)
        Assert.Empty(Query("select * from Greywood"))
    End Sub

    <Fact>
    Public Sub NameWithoutLowerCaseOrRowThatIsNoNumberIsInvalid()
        ' "BANK" has no lower-case letter, so Remove must also refuse, and the seeded row
        ' survives.
        Start("insert into Greywood values (23, 'BANK')")
        Edit("212", "BANK")
        ClickEach("Status : Invalid Row/Column and/or Building", f.Button1, f.Button3)
        f.txBldg.Text = "bank"
        f.txRow.Text = "x"
        ClickEach("Status : Invalid Row/Column and/or Building", f.Button1)
        Assert.Equal({"23 BANK"}, Query("select * from Greywood"))
    End Sub

    <Fact>
    Public Sub SearchTurnsYellowTheBlocksOfTheChosenCityWhoseBuildingStartsWithTheText()
        Start(Seeded)
        f.searchtb.Text = "BA"
        Assert.Equal(Color.Yellow, Block("212").BackColor)
        ' Block 112 is Albandale's Bank, left gray because Greywood is the chosen city. Block 213
        ' is Greywood 24, which is empty.
        Assert.Equal(Color.DarkGray, Block("112").BackColor)
        Assert.Equal(Color.DarkGray, Block("213").BackColor)
        f.searchtb.Text = ""
        Assert.Equal(Color.DarkGray, Block("212").BackColor)
    End Sub

    <Fact>
    Public Sub SearchMatchesAnyBuildingOfABlockButOnlyFromItsStart()
        Start(Seeded)
        ' "i" matches Inn, the second building of block 212. "ank" lies inside Bank but not at its
        ' start. "mall" shows that matching ignores case.
        f.searchtb.Text = "i"
        Assert.Equal(Color.Yellow, Block("212").BackColor)
        f.searchtb.Text = "ank"
        Assert.Equal(Color.DarkGray, Block("212").BackColor)
        f.ComboBox1.SelectedItem = "South Moorhurst"
        f.searchtb.Text = "mall"
        Assert.Equal(Color.Yellow, Block("1134").BackColor)
    End Sub

    <Fact>
    Public Sub TooltipsListEachBlocksBuildingsOneALine()
        Start(Seeded)
        Assert.Equal("Bank" & vbCrLf & "Inn" & vbCrLf, f.ToolTip1.GetToolTip(Block("212")))
        Assert.Equal("Mall" & vbCrLf, f.ToolTip1.GetToolTip(Block("1134")))
        Assert.Equal("", f.ToolTip1.GetToolTip(Block("213")))
    End Sub

    <Fact>
    Public Sub SearchAndBldgSuggestTheBuildingsOfEveryCity()
        Start(Seeded)
        For Each box In {f.searchtb, f.txBldg}
            ' Bank is in two cities yet is suggested once. Sorting is needed because the source
            ' order is not asserted.
            Assert.Equal({"Bank", "Inn", "Mall"}, box.AutoCompleteCustomSource.Cast(Of String)().OrderBy(Function(s) s))
        Next
    End Sub

    <Fact>
    Public Sub GridClickPutsTheCellValueIntoBldg()
        Start("insert into Greywood values (23, 'Bank')")
        ' Column 1 is bldg. Clicking 5 px inside row 0's cell, with mouse down then up through the
        ' protected handlers, acts as a user click.
        Dim cell = f.grid1.GetCellDisplayRectangle(1, 0, False)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0)
        For Each name In {"OnMouseDown", "OnMouseUp"}
            GetType(DataGridView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.grid1, {click})
        Next
        Assert.Equal("Bank", f.txBldg.Text)
    End Sub

    <Fact>
    Public Sub ClearDBWithTwoYesDeletesEveryCityRowButKeepsSuggestions()
        Start(Seeded)
        f.rbEdit.Checked = True
        Assert.Equal(2, ClearDB("Yes", "Yes"))
        Assert.Empty(Query("select * from Greywood union all select * from Albandale union all select * from SouthMoorhurst"))
        Assert.Empty(GridRows())
        Assert.Equal("", f.ToolTip1.GetToolTip(Block("212")))
        ' Clearing city rows leaves all three suggestions in place.
        Assert.Equal(3, f.searchtb.AutoCompleteCustomSource.Count)
    End Sub

    <Fact>
    Public Sub ClearDBWithANoLeavesEverything()
        Start(Seeded)
        f.rbEdit.Checked = True
        ' A No to the first question ends after one question, and Yes then No ends after two. All
        ' 4 rows remain, and Greywood's 2 rows stay in the grid.
        Assert.Equal(1, ClearDB("No"))
        Assert.Equal(2, ClearDB("Yes", "No"))
        Assert.Equal(4, Query("select * from Greywood union all select * from Albandale union all select * from SouthMoorhurst").Count)
        Assert.Equal(2, f.grid1.Rows.Count)
    End Sub
End Class
