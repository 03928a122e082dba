''' <summary>
''' The dashboard's jobs, run through frmLHScreen as Sub Main starts it: the shipped sheets, the
''' colouring pass and the timer's simulation.
''' </summary>
Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' Runs the dashboard through frmLHScreen and checks it against the workbooks shipped beside
    ''' the executable. Started shows a left screen so that its Load runs, then records it and the
    ''' right screen that RH reads from the private frmRH field in opened, which Dispose empties
    ''' after each test. Tick calls the private Timer1_Tick directly, so a test sets exactly how
    ''' many ticks pass instead of waiting on the timer. Values takes the first 16 cells of every
    ''' left row as text, so states before and after a tick can be compared cell by cell. Identity,
    ''' Subsystems, StateColours and Cycle hold the column groups, colours and status steps that the
    ''' assertions expect.
    ''' </summary>
    Private Shared ReadOnly Identity As String() = {"Equipment", "Model", "Serial", "Status", "Mode", "Warning Count", "Failure Count"}
    Private Shared ReadOnly Subsystems As String() = {"Hydraulic Systems", "Pneumatic Systems", "Water Systems", "A/C Systems", "Grease Systems", "Fuel Systems", "Fire Systems"}
    Private Shared ReadOnly RHColumns As String() = {"Equipment", "Last Update", "Position (GPS)", "Event  (Comments)", "Received At"}
    ''' <summary>
    ''' Keys are lower-case because callers lower the cell text before the lookup; "down" has no
    ''' entry and would throw, so callers test for it first.
    ''' </summary>
    Private Shared ReadOnly StateColours As New Dictionary(Of String, Color) From {
        {"warning", Color.Yellow}, {"critical", Color.Red}, {"failure", Color.Orange}, {"normal", Color.LightGreen}}
    ''' <summary>The transition table of tick count 1: one step round Normal, Warning, Critical, Failure.</summary>
    Private Shared ReadOnly Cycle As New Dictionary(Of String, String) From {
        {"Normal", "Warning"}, {"Warning", "Critical"}, {"Critical", "Failure"}, {"Failure", "Normal"}}

    ''' <summary>
    ''' Holds every form a test makes, so Dispose still releases them when an assertion fails
    ''' partway; RH may add Nothing, which Dispose skips.
    ''' </summary>
    Private ReadOnly opened As New List(Of Form)

    Private Shared Function Sheet(ByVal name As String) As String
        ' The workbooks are expected in the startup folder, the same folder frmRHScreen_Load reads
        ' from.
        Return Path.Combine(Application.StartupPath, name)
    End Function

    ''' <summary>A new left screen, shown as Application.Run shows it, so that its Load runs.</summary>
    Private Function Started() As frmLHScreen
        Dim lh As New frmLHScreen
        ' Show raises Load, which creates the right screen, so the frmRH field holds it only after
        ' this call and RH must come after it.
        lh.Show()
        opened.Add(lh)
        opened.Add(RH(lh))
        Return lh
    End Function

    Private Shared Function RH(ByVal lh As frmLHScreen) As frmRHScreen
        ' The field is found by name; if it is renamed in frmLHScreen, GetField returns Nothing
        ' and this line throws.
        Return CType(GetType(frmLHScreen).GetField("frmRH", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(lh), frmRHScreen)
    End Function

    Private Shared Sub Tick(ByVal lh As frmLHScreen)
        ' Timer1 is passed as the sender, as the timer's own Tick would pass it; an exception
        ' inside the handler arrives wrapped in a TargetInvocationException.
        GetType(frmLHScreen).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lh, New Object() {lh.Timer1, EventArgs.Empty})
    End Sub

    Private Shared Function Values(ByVal lh As frmLHScreen) As String(,)
        ' Columns 0 to 15 are fixed: Status is 3, Mode is 4 and the subsystems are 8 to 14; a
        ' DBNull cell reads as empty text.
        Dim grid(lh.dg.Rows.Count - 1, 15) As String
        For r As Integer = 0 To lh.dg.Rows.Count - 1
            For c As Integer = 0 To 15
                grid(r, c) = lh.dg.Rows(r).Cells(c).Value.ToString
            Next
        Next
        Return grid
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In opened
            If f IsNot Nothing Then f.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Start_ShowsBothSheetsAndStartsTheTimer()
        Dim lh As frmLHScreen = Started()

        Assert.Equal(20, lh.dg.Rows.Count)
        Assert.Equal("HT01 Haul Truck", lh.dg.Rows(0).Cells("Equipment").Value)
        Assert.Equal("Normal", lh.dg.Rows(0).Cells("Status").Value)
        Dim rhScreen As frmRHScreen = RH(lh)
        Assert.True(rhScreen.Visible)
        Assert.Equal(20, rhScreen.dg.Rows.Count)
        Assert.Equal("-32.3151, 150.9237", rhScreen.dg.Rows(0).Cells("Position (GPS)").Value)
        ' No row may be active after Load, so that no selection highlight covers the painted
        ' colours.
        Assert.Null(lh.dg.ActiveRow)
        Assert.True(lh.Timer1.Enabled)
    End Sub

    <Fact>
    Public Sub ReadFromExcel_ReadsSheet1AndGivesNothingForNoWorkbook()
        Dim table As DataTable = frmLHScreen.ReadFromExcel(Sheet("RHScreen.xls")).Tables("Table")
        Assert.Equal(RHColumns, table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal(20, table.Rows.Count)
        Assert.Equal("HT02 Haul Truck", table.Rows(1)("Equipment"))
        Assert.Equal(New DateTime(2026, 12, 15, 6, 14, 0), table.Rows(1)("Last Update"))
        Assert.Equal("Pneumatic pressure low", table.Rows(1)("Event  (Comments)"))
        Assert.Equal(DBNull.Value, table.Rows(2)("Event  (Comments)"))

        ' A missing file and a file that is not a workbook must both give Nothing rather than an
        ' exception.
        For Each notAWorkbook As String In {Sheet("NoSuch.xls"), Sheet("OCTM.exe")}
            Assert.Null(frmLHScreen.ReadFromExcel(notAWorkbook))
        Next

        ' PopulateGrid keeps the rows it showed when the workbook cannot be read.
        Dim lh As New frmLHScreen
        opened.Add(lh)
        Dim populateGrid As MethodInfo = GetType(frmLHScreen).GetMethod("PopulateGrid", BindingFlags.NonPublic Or BindingFlags.Instance)
        populateGrid.Invoke(lh, Nothing)
        Assert.Equal(20, lh.dg.Rows.Count)
        Dim startedWithout As frmLHScreen
        ' With the sheet moved away, both the reread and a fresh start find no workbook; the
        ' Finally puts it back so later tests find it even if Started throws.
        File.Move(Sheet("LHScreen.xls"), Sheet("LHScreen.away"))
        Try
            populateGrid.Invoke(lh, Nothing)
            startedWithout = Started()
        Finally
            File.Move(Sheet("LHScreen.away"), Sheet("LHScreen.xls"))
        End Try
        Assert.Equal(20, lh.dg.Rows.Count)

        ' A screen started without it shows the sheet from the 20th tick's reread.
        Assert.Equal(0, startedWithout.dg.Rows.Count)
        ' Makes 21 calls, which is past the tick count at which the left screen rereads its sheet.
        For count As Integer = 0 To 20
            Tick(startedWithout)
        Next
        Assert.Equal(20, startedWithout.dg.Rows.Count)
    End Sub

    <Fact>
    Public Sub Binding_ColoursEachRowByStatusModeAndSubsystems()
        Dim lh As New frmLHScreen
        opened.Add(lh)
        Dim ds As DataSet = frmLHScreen.ReadFromExcel(Sheet("LHScreen.xls"))
        Dim blank As Object = ds.Tables("Table").Rows(19)("Equipment")
        ' A row whose Status is blank must be left out of the grid: the count drops to 19 and no
        ' shown row carries that Equipment.
        ds.Tables("Table").Rows(19)("Status") = DBNull.Value

        lh.dg.DataSource = ds
        lh.dg.DataBind()

        Assert.Equal(19, lh.dg.Rows.Count)
        Dim seen As New HashSet(Of String)
        For i As Integer = 0 To lh.dg.Rows.Count - 1
            Dim cells = lh.dg.Rows(i).Cells
            Assert.NotEqual(blank, cells("Equipment").Value)
            Dim status As String = cells("Status").Value.ToString.ToLower
            ' Off-Line matters only when Status is Normal; such a row is white on black in every
            ' identity and subsystem cell, whatever its subsystem values are.
            Dim offLine As Boolean = status = "normal" AndAlso cells("Mode").Value.ToString.ToLower = "off-line"
            ' The Boolean is added as text, so keys such as "normalFalse" and "normalTrue" stay
            ' distinct and six cases give six keys.
            seen.Add(status & offLine)
            ' For example, Critical on-line gives Red behind Black text, and DOWN gives LightBlue
            ' behind White text with every subsystem set to "NA".
            Dim back As Color = If(status = "down", Color.LightBlue, If(offLine, Color.Black, StateColours(status)))
            Dim fore As Color = If(status = "down" OrElse offLine, Color.White, Color.Black)
            For Each name As String In Identity
                Assert.Equal(back, cells(name).Appearance.BackColor)
                Assert.Equal(fore, cells(name).Appearance.ForeColor)
            Next
            For Each name As String In Subsystems
                If status = "down" Then
                    Assert.Equal("NA", cells(name).Value)
                ElseIf Not offLine Then
                    ' An on-line row colours each subsystem cell by that cell's own state, so back
                    ' changes per cell; DOWN and off-line rows keep the row colour.
                    back = StateColours(cells(name).Value.ToString.ToLower)
                End If
                Assert.Equal(back, cells(name).Appearance.BackColor)
                Assert.Equal(fore, cells(name).Appearance.ForeColor)
            Next
            Assert.Equal(Color.Black, cells("Emergency Priority").Appearance.BackColor)
            Assert.Equal(Color.White, cells("Emergency Priority").Appearance.ForeColor)
        Next
        ' Warning, Critical, Failure, on-line and off-line Normal, and DOWN all occurred.
        Assert.Equal(6, seen.Count)
    End Sub

    <Fact>
    Public Sub Tick_MirrorsEachStatusColourOntoTheRightScreen()
        Dim lh As frmLHScreen = Started()
        Dim rhScreen As frmRHScreen = RH(lh)

        ' A single tick must already paint every right cell, in all five columns, with the Status
        ' colours of the same left row.
        Tick(lh)

        For i As Integer = 0 To 19
            Dim status = lh.dg.Rows(i).Cells("Status").Appearance
            For Each name As String In RHColumns
                Assert.Equal(status.BackColor, rhScreen.dg.Rows(i).Cells(name).Appearance.BackColor)
                Assert.Equal(status.ForeColor, rhScreen.dg.Rows(i).Cells(name).Appearance.ForeColor)
            Next
        Next
        ' EX01 is Critical; EX02 is Normal and Off-Line.
        Assert.Equal(Color.Red, rhScreen.dg.Rows(3).Cells("Event  (Comments)").Appearance.BackColor)
        Assert.Equal(Color.Black, rhScreen.dg.Rows(4).Cells("Equipment").Appearance.BackColor)
        Assert.Equal(Color.White, rhScreen.dg.Rows(4).Cells("Equipment").Appearance.ForeColor)
    End Sub

    <Fact>
    Public Sub Tick_SimulatesOneChangeAndRereadsTheSheetAfterThe19th()
        Dim lh As frmLHScreen = Started()
        Dim before As String(,) = Values(lh)

        ' The first tick leaves every value as it was; only the second tick simulates a change.
        Tick(lh)
        Assert.Equal(before, Values(lh))
        Tick(lh)

        ' The row is picked at random; a DOWN row does not change.
        Dim after As String(,) = Values(lh)
        ' At most one row may differ, because a tick changes one randomly picked row, and a DOWN
        ' row that is picked stays the same.
        Dim changed As List(Of Integer) = Enumerable.Range(0, 20).Where(Function(r) Enumerable.Range(0, 16).Any(Function(c) before(r, c) <> after(r, c))).ToList()
        Assert.True(changed.Count <= 1)
        If changed.Count = 1 Then
            Dim r As Integer = changed(0)
            Assert.Equal(Cycle(before(r, 3)), after(r, 3))
            ' Apart from Status, exactly one subsystem cell moves one step along Cycle, for
            ' example Warning to Critical.
            Dim c As Integer = Assert.Single(Enumerable.Range(0, 16).Where(Function(k) k <> 3 AndAlso before(r, k) <> after(r, k)))
            Assert.InRange(c, 8, 14)
            Assert.Equal(Cycle(before(r, c)), after(r, c))
            ' The interval follows the subsystem's old state: a Normal cell gives 3000, a Warning
            ' cell 1000 and any other 2000.
            Assert.Equal(If(before(r, c) = "Normal", 3000, If(before(r, c) = "Warning", 1000, 2000)), lh.Timer1.Interval)
            Dim colour As Color = If(after(r, 3) = "Normal" AndAlso after(r, 4) = "Off-Line", Color.Black, StateColours(after(r, 3).ToLower))
            Assert.Equal(colour, lh.dg.Rows(r).Cells("Status").Appearance.BackColor)
            Assert.Equal(colour, RH(lh).dg.Rows(r).Cells("Equipment").Appearance.BackColor)
            Assert.Equal(StateColours(after(r, c).ToLower), lh.dg.Rows(r).Cells(c).Appearance.BackColor)
        End If

        For count As Integer = 2 To 20
            Tick(lh)
        Next

        Dim sheetRows As DataTable = frmLHScreen.ReadFromExcel(Sheet("LHScreen.xls")).Tables("Table")
        Dim reread As String(,) = Values(lh)
        For r As Integer = 0 To 19
            For c As Integer = 0 To 15
                ' After the reread each cell equals the sheet, except the subsystem cells of DOWN
                ' rows, which show "NA".
                Dim down As Boolean = sheetRows.Rows(r)("Status").Equals("DOWN") AndAlso c >= 8 AndAlso c <= 14
                Assert.Equal(If(down, "NA", sheetRows.Rows(r)(c).ToString), reread(r, c))
            Next
        Next
        Assert.True(lh.Timer1.Enabled)

        ' A sheet of four rows is simulated too.
        Dim fourRows As DataSet = frmLHScreen.ReadFromExcel(Sheet("LHScreen.xls"))
        ' Removing from the end keeps the remaining indices valid and leaves rows 0 to 3, so the
        ' tick must cope with fewer than 20 rows.
        For r As Integer = 19 To 4 Step -1
            fourRows.Tables("Table").Rows.RemoveAt(r)
        Next
        lh.dg.DataSource = fourRows
        lh.dg.DataBind()
        Tick(lh)
        Assert.True(lh.Timer1.Enabled)
    End Sub
End Class
