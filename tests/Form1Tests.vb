Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports Xunit

' Each test builds Form1 as the program does, in a new working folder holding the two pictures,
' so config.xml never leaks between tests. All tests sit in this one class, so xunit runs them
' one at a time and the working folder is never changed by two at once.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so this holds the folder that was
    ''' current before the test moved into its work folder.
    ''' </summary>
    Private ReadOnly startFolder As String = Directory.GetCurrentDirectory()
    ''' <summary>
    ''' A random name under the temp folder, so each test instance gets its own empty folder.
    ''' </summary>
    Private ReadOnly workFolder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(workFolder)
        For Each picture As String In {"compas.png", "rc.png"}
            ' Copied from the test assembly's output folder into the work folder, which becomes
            ' the current directory next, so relative file names resolve there.
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, picture), Path.Combine(workFolder, picture))
        Next
        Directory.SetCurrentDirectory(workFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restoring the old folder first matters because Windows refuses to delete a process's
        ' current directory.
        Directory.SetCurrentDirectory(startFolder)
        Directory.Delete(workFolder, True)
    End Sub

    Private Shared Function Field(form As Form1, name As String) As Object
        ' Reads a private instance field by name; a misspelt name makes GetField return Nothing
        ' and the GetValue call throws.
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
    End Function

    Private Shared Function Grid(form As Form1) As DataGridView
        ' Controls lists only direct children, and Single throws unless exactly one grid sits
        ' directly on the form.
        Return form.Controls.OfType(Of DataGridView)().Single()
    End Function

    Private Shared Function Table(form As Form1) As DataTable
        Return CType(Grid(form).DataSource, DataTable)
    End Function

    Private Shared Sub WriteConfig(latitude As String, longitude As String)
        ' Written to the current directory, which is the test's work folder, before Form1 is built
        ' so startup finds it.
        File.WriteAllText("config.xml", $"<ConfigData><Latitude>{latitude}</Latitude><Longitude>{longitude}</Longitude></ConfigData>")
    End Sub

    ' Types the position and clicks Save, closing each message box that the job opens.
    Private Shared Sub Save(form As Form1, latitude As String, longitude As String)
        ' PerformClick raises Click only when the button can be selected, which needs the form
        ' shown.
        form.Show()
        CType(Field(form, "mylat"), TextBox).Text = latitude
        CType(Field(form, "mylong"), TextBox).Text = longitude
        ' A Windows Forms timer ticks on the UI thread even while a modal message box runs its own
        ' loop, so every 200 ms it closes whatever the Save job opened.
        Using closer As New Timer() With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' ToList takes a snapshot because closing a form changes
                                        ' Application.OpenForms during the loop.
                                        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                            dialog.Close()
                                        Next
                                    End Sub
            closer.Start()
            form.Controls.OfType(Of Button)().Single(Function(b) b.Text = "Save").PerformClick()
        End Using
    End Sub

    Private Shared Sub ClickRow(form As Form1, rowIndex As Integer)
        ' OnCellClick is protected, so it is reached by reflection to raise CellClick as a real
        ' click on column 0 would.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid(form), {New DataGridViewCellEventArgs(0, rowIndex)})
    End Sub

    <Fact>
    Public Sub StartShowsTitleAndDivisionTable()
        Using form As New Form1()
            Assert.Equal("11 meters DX Divisions Tool - version 1.0", form.Text)
            Assert.Equal(350, Table(form).Rows.Count)
            ' The number column is checked as Integer, not text.
            Assert.Equal(GetType(Integer), Table(form).Columns("N°").DataType)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithSavedPositionFillsBoxesAndHeadings()
        WriteConfig("45", "0")
        Using form As New Form1()
            Assert.Equal("45", CType(Field(form, "mylat"), TextBox).Text)
            Assert.Equal("0", CType(Field(form, "mylong"), TextBox).Text)
            ' Every row gets a heading on both columns: digits, a degree sign and one or more
            ' compass letters.
            Assert.All(Table(form).Rows.Cast(Of DataRow)(), Sub(row) Assert.Matches("^\d+°[NESW]+ \d+°[NESW]+$", $"{row("SP")} {row("LP")}"))
            Dim italy As DataRow = Table(form).Rows(0)
            ' The long path is the short path plus 180: 99 + 180 = 279.
            Assert.Equal({"99°E", "279°W"}, {italy("SP"), italy("LP")})
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesInvariantPositionAndRefillsHeadings()
        WriteConfig("45", "0")
        Using form As New Form1()
            ' The filter is set first so that the check on France shows Save also refills rows the
            ' filter hides.
            CType(Field(form, "textBoxSearch"), TextBox).Text = "ital"
            Save(form, "48,5", "2.25")
            Dim saved As XElement = XElement.Load("config.xml")
            ' A comma-decimal latitude "48,5" comes back as "48.5" in invariant text.
            Assert.Equal({"48.5", "2.25"}, {saved.Element("Latitude").Value, saved.Element("Longitude").Value})
            Dim italy As DataRow = Table(form).Rows(0)
            Assert.Equal({"124°ESE", "304°WNW"}, {italy("SP"), italy("LP")})
            ' France is hidden by the filter and still gets the heading from the new position.
            Dim france As DataRow = Table(form).Select("Name = 'France'").Single()
            ' 184 + 180 = 364, which wraps to 4.
            Assert.Equal({"184°S", "4°N"}, {france("SP"), france("LP")})
        End Using
    End Sub

    <Theory>
    <InlineData("", "2")>
    <InlineData("north", "2")>
    Public Sub SaveRefusesEmptyOrNonNumericPosition(latitude As String, longitude As String)
        Using form As New Form1()
            Save(form, latitude, longitude)
            Assert.False(File.Exists("config.xml"))
            ' With no saved position the headings start empty, and a refused save leaves them
            ' empty on every row.
            Assert.All(Table(form).Rows.Cast(Of DataRow)(), Sub(row) Assert.Equal("", row("SP") & row("LP")))
        End Using
    End Sub

    <Fact>
    Public Sub FilterKeepsRowsWithTermInAnyColumn()
        Using form As New Form1()
            form.Show()
            Dim search As TextBox = CType(Field(form, "textBoxSearch"), TextBox)
            Dim view As DataView = Table(form).DefaultView
            ' Matching ignores case.
            search.Text = "ITALY"
            Assert.Equal({"Italy"}, view.Cast(Of DataRowView)().Select(Function(r) r("Name")))
            ' A term found only in a coordinate column still keeps its row.
            search.Text = "155.844437"
            Assert.Equal({"Hawaiian Islands"}, view.Cast(Of DataRowView)().Select(Function(r) r("Name")))
            ' Whitespace only, like the prompt text below, clears the filter and shows all 350
            ' rows.
            search.Text = "   "
            Assert.Equal(350, view.Count)
            search.Text = "Type your search ..."
            Assert.Equal(350, view.Count)
            ' A quote in the term gives no rows rather than an exception.
            search.Text = "it's"
            Assert.Equal(0, view.Count)
            ' Wildcard and bracket characters are matched literally, so nothing matches.
            search.Text = "it*a%l[y"
            Assert.Equal(0, view.Count)
            search.Text = "ger"
            ' Read from the grid, so this checks both the order of the shown rows and that "ger"
            ' matches inside a name.
            Assert.Equal({"Germany", "East Germany", "Nigeria", "Algeria", "Niger Republic"}, Grid(form).Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells("Name").Value))
        End Using
    End Sub

    <Fact>
    Public Sub RowClickTurnsNeedlesToRowHeadings()
        Using form As New Form1()
            ClickRow(form, 0)
            ' With no saved position the needles stay at zero.
            Assert.Equal({0.0, 0.0}, {Field(form, "currentSP"), Field(form, "currentLP")})
        End Using
        WriteConfig("45", "0")
        Using form As New Form1()
            ClickRow(form, 0)
            ' The needles take the numbers from the row's "99°E" and "279°W".
            Assert.Equal({99.0, 279.0}, {Field(form, "currentSP"), Field(form, "currentLP")})
            ' Mono's DataGridView.OnCellClick fails on the header row's index -1, so the handler is
            ' called as a header click would call it.
            GetType(Form1).GetMethod("DataGridView1_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Grid(form), New DataGridViewCellEventArgs(0, -1)})
            ' A header click, row index -1, leaves the needles where they were.
            Assert.Equal({99.0, 279.0}, {Field(form, "currentSP"), Field(form, "currentLP")})
        End Using
    End Sub

    <Fact>
    Public Sub HeadingRules()
        Using form As New Form1()
            Dim method = Function(name As String, args As Object()) GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
            Assert.Equal("55°NE", method("CalculerAzimut", {"45", "90", "45", "0", False}))
            ' The True call returns the first heading plus 180: 55 + 180 = 235.
            Assert.Equal("235°SW", method("CalculerAzimut", {"45", "0", "45", "90", True}))
            ' The boundary between N and NNE lies between 11.2 and 11.3, and 350 falls back into
            ' N.
            Assert.Equal({"N", "NNE", "N"}, {11.2, 11.3, 350.0}.Select(Function(a) method("ConvertirAzimutEnDirection", {a})))
        End Using
    End Sub
End Class
