' Keeps a map of twelve cities, each a 6x6 grid of blocks, in step with an SQLite file. The file
' holds one table per city, with rows of a row-column code and a building name, plus a bldgAC
' table of building names. On load the form binds the selected city's table to the grid, builds
' and lays out the 432 block buttons, and then fills their tooltips and the name autocomplete from
' the database. Clicking a block fills the row, column and city inputs. Add and remove write to
' the database and then rebuild the map codes, grid, tooltips and autocomplete, in that order.
' Typing in the search box rebuilds the per-city map code strings and highlights matching blocks
' yellow.
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports System.Threading

Public Class MainForm
    Dim bldgNames As New AutoCompleteStringCollection
    Dim emptyAutoCompleteSource As New AutoCompleteStringCollection
    ''' <summary>
    ''' Indexed by city (0 to 11), row (0 to 5) and column (0 to 5); every loop over the map walks
    ''' these same ranges.
    ''' </summary>
    Dim cityBlocks(11, 5, 5) As Button
    ''' <summary>
    ''' Same shape as cityBlocks; each entry holds that block's building names, separated by
    ''' newlines.
    ''' </summary>
    Dim cTooltips(11, 5, 5) As String
    ''' <summary>
    ''' Each table is cleared before it is reloaded, so a reload does not add to rows left over from
    ''' the previous query.
    ''' </summary>
    Dim dtbldgAC, dtDBview, dtMapCode, dtBldgTooltip As New DataTable
    ''' <summary>
    ''' One string per city, built by generateMapCodes as entries of city name without spaces,
    ''' cityRC and lowercased building, each followed by a space, e.g. "Ravenwall23tavern ";
    ''' searchBuilding matches substrings of these.
    ''' </summary>
    Dim mapCodes(11) As String
    ''' <summary>
    ''' The database sits beside the executable; every method opens its own short-lived connection
    ''' to it.
    ''' </summary>
    Dim dbFile As String = Application.StartupPath + "\df2_Map.db"
    ''' <summary>
    ''' Parallel to cbNames by index; with whitespace removed, each name is also that city's table
    ''' name, e.g. "West Moledale" gives WestMoledale.
    ''' </summary>
    Dim CityNames() As String = {"Ravenwall", "Albandale", "Greywood", "Lerwillbury", "Dallbow", "Coopertown", "Archbrook", "Duntsville", "West Moledale", "Haverbrook", "Dawnhill", "South Moorhurst"}
    ''' <summary>
    ''' Two-letter captions shown on every block of the matching city.
    ''' </summary>
    Dim cbNames() As String = {"RW", "AL", "GW", "LW", "DB", "CP", "AB", "DV", "WM", "HB", "DH", "SM"}

    ''' <summary>
    ''' Order matters: generatebuttons must run before controlPositions and GenerateToolTipText,
    ''' which read the buttons' positions or attach tooltips to them.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        bldgNames.Clear()
        ' Fires rbSearch_CheckedChanged, so the form starts with the edit inputs and buttons
        ' disabled.
        rbSearch.Checked = True
        LoadTable(ComboBox1.Text)

        generatebuttons()
        controlPositions()

        GenerateToolTipText()
        generateAutoComplete()

    End Sub

    ''' <summary>
    ''' Copies every building name from each city table into bldgAC, unless bldgAC already holds it,
    ''' using one connection per city, so bldgAC comes to cover the names of all cities.
    ''' </summary>
    Sub AddToAutoCompleteTable()
        For x As Integer = 0 To CityNames.Length - 1

            Dim strConn As New SQLiteConnection("Data Source=" & dbFile)
            Dim strCmd As New SQLiteCommand
            strConn.Open()
            strCmd.Connection = strConn
            strCmd.CommandText = "insert into bldgAC select bldg from " & RemoveWhitespace(CityNames(x)) & " where not exists(select bldg from bldgac where bldgac.bldg = " & RemoveWhitespace(CityNames(x)) & ".bldg)"
            strCmd.ExecuteNonQuery()
            strConn.Close()

        Next
    End Sub
    ''' <summary>
    ''' Strips every whitespace character, not only spaces: "West Moledale" becomes "WestMoledale",
    ''' which is how table names and map code prefixes are derived.
    ''' </summary>
    Public Function RemoveWhitespace(fullString As String) As String
        Return New String(fullString.Where(Function(x) Not Char.IsWhiteSpace(x)).ToArray())
    End Function

    ''' <summary>
    ''' Rebuilds the suggestion list shared by txBldg and searchtb: first refreshes bldgAC from the
    ''' city tables, then reads it back into bldgNames.
    ''' </summary>
    Private Sub generateAutoComplete()

        AddToAutoCompleteTable()

        '--Clear current Data--
        bldgNames.Clear()
        ' Both text boxes point at an empty collection while bldgNames is cleared and refilled,
        ' and are pointed back at it at the end.
        searchtb.AutoCompleteCustomSource = emptyAutoCompleteSource
        txBldg.AutoCompleteCustomSource = emptyAutoCompleteSource
        dtbldgAC.Clear()

        Dim strConn As New SQLiteConnection("Data Source=" & dbFile)
        Dim strCmd As New SQLiteCommand
        Dim dReader As SQLiteDataReader
        strConn.Open()
        strCmd.Connection = strConn
        strCmd.CommandText = "Select * from bldgAC"
        dReader = strCmd.ExecuteReader
        dtbldgAC.Load(dReader)
        dReader.Close()
        strConn.Close()

        '--Populate Each City with Suggested Names--
        For i As Integer = 0 To dtbldgAC.Rows.Count - 1
            ' Column 0 of bldgAC is the building name; each row becomes one suggestion.
            bldgNames.Add(dtbldgAC.Rows(i)(0))
        Next
        '--Set AutoComplete Source to Current City List--
        txBldg.AutoCompleteCustomSource = bldgNames
        searchtb.AutoCompleteCustomSource = bldgNames
    End Sub

    ''' <summary>
    ''' Runs one query per block, 12 x 6 x 6 = 432 in all, and needs cityBlocks to exist already
    ''' because it attaches the text to each button.
    ''' </summary>
    Private Sub GenerateToolTipText()

        For cityNum = 0 To 11
            For rw = 0 To 5
                For cl = 0 To 5
                    cTooltips(cityNum, rw, cl) = ""

                    '--Clear current datatable--
                    dtBldgTooltip.Clear()

                    Dim sqliteConn As New SQLiteConnection("Data Source=" & dbFile)
                    Dim strCmd As New SQLiteCommand
                    Dim dReader As SQLiteDataReader
                    sqliteConn.Open()
                    strCmd.CommandText = "insert into bldgAC select bldg from " & RemoveWhitespace(CityNames(cityNum)) & " where not exists(select bldg from bldgac where bldgac.bldg = " & RemoveWhitespace(CityNames(cityNum)) & ".bldg)"
                    sqliteConn.Close()
                    sqliteConn.Open()
                    strCmd.Connection = sqliteConn
                    ' cityRC is the one-based row digit followed by the column digit: block rw=1,
                    ' cl=2 queries cityRC=23, which matches what addItemsToDB stores from txRow
                    ' "2" and txColumn "3".
                    strCmd.CommandText = "Select bldg from " & RemoveWhitespace(CityNames(cityNum)) & " where cityRC=" & (1 + rw).ToString & (1 + cl).ToString
                    dReader = strCmd.ExecuteReader
                    dtBldgTooltip.Load(dReader)
                    dReader.Close()
                    sqliteConn.Close()

                    '--Add Buildings Found into Tooltip Text--
                    For i = 0 To dtBldgTooltip.Rows.Count - 1

                        ' Each name ends with a newline, so the tooltip lists one building per
                        ' line; a block with no buildings gets an empty string.
                        cTooltips(cityNum, rw, cl) = cTooltips(cityNum, rw, cl) + dtBldgTooltip.Rows(i)(0) + vbNewLine
                    Next
                    '--Set Tooltip Text--
                    ToolTip1.SetToolTip(cityBlocks(cityNum, rw, cl), cTooltips(cityNum, rw, cl))
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Called before every search and after every add or remove, so mapCodes reflects the current
    ''' database.
    ''' </summary>
    Private Sub generateMapCodes()
        '--Generate Search Criteria Codes for each Tables Buildings--
        For cityNum = 0 To 11
            '--Clear Tables--
            dtMapCode.Clear()
            mapCodes(cityNum) = ""
            Dim strConn As New SQLiteConnection("Data Source=" & dbFile)
            Dim strCmd As New SQLiteCommand
            Dim dReader As SQLiteDataReader
            strConn.Open()
            strCmd.Connection = strConn
            strCmd.CommandText = "Select * from " & RemoveWhitespace(CityNames(cityNum)) & " order by cityRC asc"
            dReader = strCmd.ExecuteReader
            dtMapCode.Load(dReader)
            dReader.Close()
            strConn.Close()

            'Add With Building
            For r = 0 To dtMapCode.Rows.Count - 1
                ' Takes cityRC from the first column and the building from the second; lowercasing
                ' here lets searchBuilding match regardless of letter case.
                mapCodes(cityNum) += RemoveWhitespace(CityNames(cityNum)) & dtMapCode.Rows(r)(0).ToString & dtMapCode.Rows(r)(1).ToString.ToLower() & " "
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shows one city table in grid1. Whitespace is removed and any double quote is doubled so the
    ''' name forms a quoted SQLite identifier: "West Moledale" becomes "WestMoledale" in quotes.
    ''' </summary>
    Private Sub LoadTable(ByVal cityName As String)
        '--Update the DB Table Displayed--

        dtDBview.Clear()
        Dim strConn As New SQLiteConnection("Data Source=" & dbFile)
        Dim strCmd As New SQLiteCommand
        Dim dReader As SQLiteDataReader
        strConn.Open()
        strCmd.Connection = strConn
        '--Replace cityName's White Space
        strCmd.CommandText = "Select * from """ & RemoveWhitespace(cityName).Replace("""", """""") & """ order by cityRC asc"
        dReader = strCmd.ExecuteReader
        dtDBview.Load(dReader)
        dReader.Close()
        strConn.Close()
        grid1.DataSource = dtDBview

    End Sub

    ''' <summary>
    ''' Handles every block button. Tags are unique because cities 0 to 9 give three characters
    ''' (city 0, row 2, column 3 gives "023") and cities 10 and 11 give four ("1105").
    ''' </summary>
    Public Sub cityBlocksClick(sender As Button, e As EventArgs)
        '--Handles all the cityBlocks Click events--
        Dim currentBlock As String
        currentBlock = sender.Tag

        For cityNum = 0 To 11
            For rw = 0 To 5
                For cl = 0 To 5
                    ' Only the clicked block's border changes: black turns blue and blue turns
                    ' black, so each click toggles that block's marker while other blocks keep
                    ' theirs.
                    Select Case cityBlocks(cityNum, rw, cl).FlatAppearance.BorderColor
                        '--If different block is already selected, and current block is the one selected, then change black to blue, place focus on Bldg Textbox--
                        Case Color.Black
                            If currentBlock = cityBlocks(cityNum, rw, cl).Tag Then
                                cityBlocks(cityNum, rw, cl).FlatAppearance.BorderColor = Color.Blue
                                txBldg.Focus()
                            End If
                            '--If same block is already selected, and current block is the one selected, then change blue to black, and take focus off Bldg Textbox--
                        Case Color.Blue
                            If currentBlock = cityBlocks(cityNum, rw, cl).Tag Then
                                cityBlocks(cityNum, rw, cl).FlatAppearance.BorderColor = Color.Black
                                txBldg.Focus()
                            End If
                    End Select
                    '--If current block is selected or deselected, update the textboxes to show current block's Row/Column--
                    If currentBlock = cityBlocks(cityNum, rw, cl).Tag Then
                        ' Rows and columns are shown one-based, so block rw 0, cl 4 shows row 1,
                        ' column 5, the same numbering that is stored in cityRC.
                        txRow.Text = (rw + 1).ToString
                        txColumn.Text = (cl + 1).ToString
                        ' Switches the city selector to the block's city, so add and remove target
                        ' that city's table.
                        ComboBox1.Text = CityNames(cityNum)
                        txBldg.Focus()
                    End If

                Next

            Next
        Next
    End Sub

    ''' <summary>
    ''' Lays the cities out in three bands of four, cities 0-3 on top, 4-7 below and 8-11 at the
    ''' bottom. Each city is 6x6 buttons of 40 pixels, starting 9 pixels from the top-left. Left
    ''' positions chain from the previous column or from the previous city's last column; tops chain
    ''' from the previous row or from the band above.
    ''' </summary>
    Private Sub generatebuttons()

        Dim cbtn As Integer = 40
        '--Handles Button Generation, Positioning, Event Triggering--
        For cityNum = 0 To 11
            For rw = 0 To 5
                For cl = 0 To 5
                    '--Generate the Buttons--
                    cityBlocks(cityNum, rw, cl) = New Button

                    '--Set Properties for the Buttons--
                    cityBlocks(cityNum, rw, cl).Text = cbNames(cityNum)
                    cityBlocks(cityNum, rw, cl).FlatStyle = FlatStyle.Flat
                    cityBlocks(cityNum, rw, cl).FlatAppearance.BorderColor = Color.Black
                    cityBlocks(cityNum, rw, cl).FlatAppearance.BorderSize = 2
                    cityBlocks(cityNum, rw, cl).Height = cbtn
                    cityBlocks(cityNum, rw, cl).Width = cbtn
                    cityBlocks(cityNum, rw, cl).BackColor = Color.DarkGray
                    cityBlocks(cityNum, rw, cl).ForeColor = Color.Black
                    cityBlocks(cityNum, rw, cl).TabStop = False
                    cityBlocks(cityNum, rw, cl).Font = New Font(cityBlocks(cityNum, rw, cl).Text, 7)

                    '--Set ClickEvent Handler to cityBlocksClick Method--
                    AddHandler cityBlocks(cityNum, rw, cl).Click, AddressOf cityBlocksClick
                    '--Assign Each Button a Tag unique to the city/row/column--
                    cityBlocks(cityNum, rw, cl).Tag = cityNum.ToString & rw.ToString & cl.ToString

                    '--By Row, Position each CityNum's 6x6 Blocks--
                    '--First row requires different procedure, therefore selectcase ranges are separated to handles the procedures--
                    Select Case cityNum
                        Case 0
                            '--Determine Each Row/Column Placement to Add Buttons onto--
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Top = 9
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If
                            '--Add Buttons onto Controls--
                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                        ' The Else branch first sets column 0's Left to 9, but the first statement
                        ' of this case resets that row's column-0 button from the previous city on
                        ' each later column pass, before column 1 chains from it; city 1 column 0
                        ' ends at 9 + 5*40 + 40 = 249.
                        Case 1 To 3
                            '--Because first row of each city is horizontal, the 1st column will follow the last column of the city to it's left--
                            cityBlocks(cityNum, rw, 0).Left = cityBlocks(cityNum - 1, rw, 5).Left + cbtn
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Top = 9
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If

                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                        ' The same deferred placement works vertically: row 0's top is set to 9
                        ' while rw is 0, and the first statement here moves it below city 0's row
                        ' 5 on each later row pass, ending at 9 + 5*40 + 40 = 249.
                        Case 4
                            '--The 5th city uses the 6th row of the 1st city to begin it's own 1st row--
                            cityBlocks(cityNum, 0, cl).Top = cityBlocks(0, 5, cl).Top + cbtn
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Top = 9
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If

                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                        ' Row 0 takes its top from city 0's row 5, which has the same top as every
                        ' city in the first band; column 0 takes its left from the previous city's
                        ' column 5, corrected on later column passes as for cities 1 to 3.
                        Case 5 To 7
                            cityBlocks(cityNum, rw, 0).Left = cityBlocks(cityNum - 1, rw, 5).Left + cbtn
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, 0, cl).Top = cityBlocks(0, 5, cl).Top + cbtn
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If

                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                        ' The third band starts below city 4's row 5: that row's top is 249 + 200
                        ' = 449, so row 0 ends at 489 after the same deferred placement as city 4.
                        Case 8
                            cityBlocks(cityNum, 0, cl).Top = cityBlocks(4, 5, cl).Top + cbtn
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Top = 9
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If

                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                        Case 9 To 11
                            cityBlocks(cityNum, rw, 0).Left = cityBlocks(cityNum - 1, rw, 5).Left + cbtn
                            If rw > 0 Then
                                cityBlocks(cityNum, rw, cl).Top = cityBlocks(cityNum, rw - 1, cl).Top + cbtn
                            Else
                                cityBlocks(cityNum, 0, cl).Top = cityBlocks(4, 5, cl).Top + cbtn
                            End If
                            If cl > 0 Then
                                cityBlocks(cityNum, rw, cl).Left = cityBlocks(cityNum, rw, cl - 1).Left + cbtn
                            Else
                                cityBlocks(cityNum, rw, cl).Left = 9
                            End If

                            Me.Controls.Add(cityBlocks(cityNum, rw, cl))

                    End Select
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' True when the input holds at least one ASCII lowercase letter; used as the building-name
    ''' check, so an all-uppercase name such as "TAVERN" is rejected.
    ''' </summary>
    Private Function hasLowerCaseLetter(input As String) As Boolean
        Return Regex.IsMatch(input, "[a-z]")
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        addItemsToDB()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        removeItemsFromDB()
    End Sub

    Private Sub searchtb_TextChanged(sender As Object, e As EventArgs) Handles searchtb.TextChanged
        searchBuilding()
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        LoadTable(RemoveWhitespace(ComboBox1.Text))
    End Sub

    Private Sub grid1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grid1.CellClick

        ' The clicked cell comes from e: Mono raises CellClick before it selects that cell.
        txBldg.Text = grid1(e.ColumnIndex, e.RowIndex).Value

    End Sub

    ''' <summary>
    ''' Places the side panel to the right of city 3's last column, the map's right edge. It stacks
    ''' the search box, city selector, row and column, building box, buttons, radio buttons and
    ''' grid, each 4 pixels below the one before; labels sit a quarter of their box's height down to
    ''' line up with its text.
    ''' </summary>
    Private Sub controlPositions()

        '--Pin Point Each Control's Position after Form and CityBlocks are Drawn--
        lbSearch.Left = cityBlocks(3, 0, 5).Left + cityBlocks(3, 0, 5).Width + 4
        lbRow.Left = lbSearch.Left
        lbBldg.Left = lbSearch.Left
        lbCity.Left = lbSearch.Left
        grid1.Left = lbSearch.Left
        Button1.Left = lbSearch.Left
        searchtb.Left = lbSearch.Left + lbSearch.Width
        ComboBox1.Left = searchtb.Left
        txRow.Left = searchtb.Left
        txBldg.Left = searchtb.Left
        txColumn.Left = searchtb.Left + searchtb.Width - txColumn.Width
        Button3.Left = searchtb.Left + searchtb.Width - Button3.Width

        ComboBox1.Width = searchtb.Width
        txBldg.Width = searchtb.Width
        grid1.Width = lbSearch.Width + searchtb.Width

        searchtb.Top = 9
        txRow.Top = ComboBox1.Top + ComboBox1.Height + 4
        txColumn.Top = txRow.Top
        txBldg.Top = txRow.Top + txRow.Height + 4
        Button1.Top = txBldg.Top + txBldg.Height + 4
        Button3.Top = Button1.Top
        lbSearch.Top = searchtb.Top + (searchtb.Height / 4)
        lbRow.Top = txRow.Top + (txRow.Height / 4)
        lbColumn.Top = lbRow.Top
        lbCity.Top = ComboBox1.Top + (ComboBox1.Height / 4)
        lbBldg.Top = txBldg.Top + (txBldg.Height / 4)


        Button2.Top = Button1.Top
        Button1.Width = Button3.Width
        Button2.Height = Button1.Height
        Button2.Left = Button1.Left + Button1.Width + 4
        Button2.Width = Button3.Left - Button2.Left - 4
        rbSearch.Top = Button1.Top + Button1.Height + 4
        rbSearch.Left = Button1.Left
        rbEdit.Top = Button1.Top + Button1.Height + 4
        rbEdit.Left = Button3.Left
        grid1.Top = rbSearch.Top + rbSearch.Height + 8
        ' The grid stretches to the bottom edge of the last block, so the panel and the map end
        ' level.
        grid1.Height = cityBlocks(11, 5, 5).Top + cityBlocks(11, 5, 5).Height - grid1.Top
        lbColumn.Left = txColumn.Left - 4 - lbColumn.Width

        Me.Width = searchtb.Left + searchtb.Width + 27
        Me.Height = cityBlocks(8, 5, 0).Top + cityBlocks(8, 5, 0).Height + 72
    End Sub
    ''' <summary>
    ''' Inserts one row into the selected city's table: cityRC is the row text followed by the
    ''' column text ("2" and "3" give "23"). The name is title-cased, so "old TAVERN" becomes "Old
    ''' Tavern"; lowercasing first matters because ToTitleCase leaves all-uppercase words unchanged.
    ''' </summary>
    Private Sub addItemsToDB()
        If txRow.Text = "" Or txBldg.Text = "" Or txColumn.Text = "" Then
            ToolStripStatusLabel1.Text = "Status : Empty Row/Column and/or Building"
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        ElseIf IsNumeric(txRow.Text) = False Or hasLowerCaseLetter(txBldg.Text) = False Or IsNumeric(txColumn.Text) = False Then
            ToolStripStatusLabel1.Text = "Status : Invalid Row/Column and/or Building"
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        Else
            '--sqlite--
            Dim strConn As New SQLiteConnection("Data Source=" & dbFile)

            strConn.Open()
            ' Finally closes the connection even when the insert throws; the exception then
            ' propagates, so the status and refresh steps below are skipped.
            Try
                Dim strCmd As New SQLiteCommand
                strCmd.Connection = strConn
                '--Replace cityName's White Space
                strCmd.CommandText = "insert into """ & RemoveWhitespace(ComboBox1.Text).Replace("""", """""") & """ (cityRC,bldg) VALUES (@cityRC,@bldg)"
                strCmd.Parameters.AddWithValue("@cityRC", (txRow.Text & txColumn.Text))
                strCmd.Parameters.AddWithValue("@bldg", Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(txBldg.Text.ToLower()))
                strCmd.ExecuteNonQuery()
            Finally
                strConn.Close()
            End Try

            ToolStripStatusLabel1.Text = "Status : Added " & Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(txBldg.Text.ToLower()) & " To " & ComboBox1.Text
            ' Refresh order: map codes, grid, tooltips, then autocomplete, which also copies the
            ' new name into bldgAC.
            generateMapCodes()
            LoadTable(RemoveWhitespace(ComboBox1.Text))
            GenerateToolTipText()
            generateAutoComplete()
        End If
    End Sub
    ''' <summary>
    ''' Removes the name from bldgAC first, then deletes the matching row in the selected city's
    ''' table; both steps title-case the name the same way addItemsToDB does, so "old tavern"
    ''' matches a stored "Old Tavern".
    ''' </summary>
    Private Sub removeItemsFromDB()
        If txRow.Text = "" Or txBldg.Text = "" Or txColumn.Text = "" Then
            ToolStripStatusLabel1.Text = "Status : Empty Row/Column and/or Building"
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        ElseIf IsNumeric(txRow.Text) = False Or hasLowerCaseLetter(txBldg.Text) = False Or IsNumeric(txColumn.Text) = False Then
            ToolStripStatusLabel1.Text = "Status : Invalid Row/Column and/or Building"
            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
        Else
            Dim strConn As New SQLiteConnection("Data Source=" & dbFile)

            strConn.Open()
            Try
                Dim strCmd As New SQLiteCommand
                strCmd.Connection = strConn


                ' Deletes the suggestion whichever city holds the name; generateAutoComplete at
                ' the end adds it back from any city table that still contains it.
                strCmd.CommandText = "delete from bldgAC where bldg=@bldg"
                strCmd.Parameters.AddWithValue("@bldg", Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(txBldg.Text.ToLower()))
                strCmd.ExecuteNonQuery()
                strConn.Close()

                strConn.Open()
                strCmd.Connection = strConn

                '--Replace cityName's White Space
                strCmd.CommandText = "delete from """ & RemoveWhitespace(ComboBox1.Text).Replace("""", """""") & """ where cityRC=@cityRC And bldg=@bldg"

                strCmd.Parameters.AddWithValue("@cityRC", (txRow.Text & txColumn.Text))
                strCmd.Parameters.AddWithValue("@bldg", Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(txBldg.Text.ToLower()))
                strCmd.ExecuteNonQuery()
            Finally
                strConn.Close()
            End Try

            ToolStripStatusLabel1.Text = "Status : Removed " & Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(txBldg.Text.ToLower()) & " From " & ComboBox1.Text
            generateMapCodes()
            LoadTable(RemoveWhitespace(ComboBox1.Text))
            GenerateToolTipText()
            generateAutoComplete()

        End If
    End Sub
    ''' <summary>
    ''' Highlights a block yellow when its city's map code contains the selected city's name, the
    ''' block's one-based row and column, and the lowercased search text. Because the pattern starts
    ''' with ComboBox1's city, only blocks of the selected city can match. Because the text follows
    ''' the digits directly, it matches name prefixes: "tav" finds "Ravenwall23tavern ".
    ''' </summary>
    Private Sub searchBuilding()
        '--Search for Building and return it's specific codes--

        '--If any changes to the db have been made since the last search, update the Map Codes to help search through the new changes--
        generateMapCodes()

        '--Point each cityBlock with it's assigned tag to determine which city, row and column is selected and to change the color if the selection requirements are met--
        For cityNum = 0 To 11
            For rw = 0 To 5
                For cl = 0 To 5

                    ' The length check keeps every block gray when the box is empty; empty text
                    ' would otherwise match any block that holds a building.
                    If mapCodes(cityNum).Contains(RemoveWhitespace(ComboBox1.Text) & (1 + rw).ToString & (1 + cl).ToString & searchtb.Text.ToLower) And Len(searchtb.Text) > 0 Then
                        cityBlocks(cityNum, rw, cl).BackColor = Color.Yellow
                    Else
                        cityBlocks(cityNum, rw, cl).BackColor = Color.DarkGray
                    End If
                Next
            Next
        Next

    End Sub

    ''' <summary>
    ''' Deletes every row from each city table; the reader returned by the delete has no rows, so
    ''' dtMapCode stays empty, and each mapCodes entry is reset to an empty string.
    ''' </summary>
    Private Sub clearMapTables()

        '--Clear Tables--
        For cityNum = 0 To 11
            dtMapCode.Clear()
            mapCodes(cityNum) = ""
            Dim strConn As New SQLiteConnection("Data Source=" & dbFile)
            Dim strCmd As New SQLiteCommand
            Dim dReader As SQLiteDataReader
            strConn.Open()
            strCmd.Connection = strConn
            '--Replace cityName's White Space
            strCmd.CommandText = "delete from " & RemoveWhitespace(CityNames(cityNum))
            dReader = strCmd.ExecuteReader
            dtMapCode.Load(dReader)
            dReader.Close()
            strConn.Close()
        Next
    End Sub

    ''' <summary>
    ''' Two Yes answers are needed before the tables are cleared.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
        Dim MsgRetVal As MsgBoxResult
        MsgRetVal = MsgBox("Do you want to clear the Database? :C", MsgBoxStyle.YesNo, "Clear Database?")
        If MsgRetVal = MsgBoxResult.Yes Then

            My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Exclamation)
            MsgRetVal = MsgBox("ARE YOU REALLY SURE?", MsgBoxStyle.YesNo, "NANI???!!")

            If MsgRetVal = MsgBoxResult.Yes Then

                clearMapTables()
                GenerateToolTipText()
                LoadTable(ComboBox1.Text)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Search mode: the building, row and column inputs and all three buttons are disabled.
    ''' </summary>
    Private Sub rbSearch_CheckedChanged(sender As Object, e As EventArgs) Handles rbSearch.CheckedChanged
        txBldg.Enabled = False
        txColumn.Enabled = False
        txRow.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        Button3.Enabled = False
    End Sub

    ''' <summary>
    ''' Edit mode re-enables the building box and the buttons; row and column stay disabled and are
    ''' filled by clicking a block.
    ''' </summary>
    Private Sub rbEdit_CheckedChanged(sender As Object, e As EventArgs) Handles rbEdit.CheckedChanged
        txBldg.Enabled = True

        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
    End Sub

    ''' <summary>
    ''' Enter in the building box adds the entry and then empties the box, whether or not the add
    ''' passed validation.
    ''' </summary>
    Private Sub txBldg_KeyDown(sender As Object, e As KeyEventArgs) Handles txBldg.KeyDown
        If e.KeyCode = Keys.Enter And txBldg.Focused = True Then
            addItemsToDB()
            txBldg.Text = ""
        End If
    End Sub
End Class
