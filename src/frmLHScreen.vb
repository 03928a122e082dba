Imports System.Data
Imports System.Data.OleDb
''' <summary>
''' Left-hand dashboard screen. It creates and shows the companion frmRHScreen in Load, and sets the
''' colours of both grids from this grid's data.
''' </summary>
Public Class frmLHScreen

    ''' <summary>
    ''' Tick counter that selects the simulation step in Timer1_Tick. It is reset to 0 when the
    ''' sheet is reread.
    ''' </summary>
    Dim intCount As Integer = 0
    ''' <summary>
    ''' Companion form, assigned once in Load and never replaced. Until then it is Nothing, so every
    ''' mirroring block in dg_InitializeLayout tests it before reaching into frmRH.dg.
    ''' </summary>
    Dim frmRH As frmRHScreen
    ''' <summary>
    ''' The order here matters. The grid is read and coloured, the active row is cleared, the
    ''' companion is built from the bound data, and only then does the timer start. If the workbook
    ''' cannot be read, PopulateGrid binds nothing, yet the companion is still created and shown and
    ''' the timer still starts. While the grid has no rows, the timer only retries the read every
    ''' 20th tick.
    ''' </summary>
    Private Sub frmLHScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' First read. frmRH is still Nothing here, so the pass raised by the bind colours this
        ' grid alone. This code first colours the companion on the first timer tick, whose count
        ' is 0 and which only re-colours.
        PopulateGrid()
        ' The designer gives the active row a highlight appearance. Clearing the active row keeps
        ' that highlight from hiding one row's severity colours.
        Me.dg.ActiveRow = Nothing
        ' The companion receives this grid's DataSource, which is the DataSet just read or
        ' Nothing, along with this form. It is created only after the first colouring pass, so
        ' that pass skips the mirroring.
        frmRH = New frmRHScreen(Me.dg.DataSource, Me)
        ' Show opens the companion modelessly, so Load carries on at once and both forms stay open
        ' and responsive together.
        frmRH.Show()
        ' The timer starts only after both forms exist, so every tick's re-colour can reach the
        ' companion grid.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads the workbook and rebinds this grid only when the read succeeds. It is called from Load
    ''' and from the timer's reload ticks. Nothing here passes the new DataSet to the companion.
    ''' </summary>
    Private Sub PopulateGrid()
        ' Holds either the filled DataSet or Nothing. Once bound, the DataSet lives on through
        ' dg.DataSource after this method returns.
        Dim ds As DataSet
        ' The workbook is expected in the same folder as the executable.
        ds = ReadFromExcel(Application.StartupPath & "\LHScreen.xls")
        ' A Nothing result, from a workbook that could not be read, keeps the current binding.
        If Not ds Is Nothing Then
            ' Assigning a new DataSet drops the previous one, so every value the timer simulated
            ' since the last read is replaced by the sheet's values, including DOWN statuses and
            ' NA subsystem cells. Rows deleted for a blank Status come back here and are removed
            ' again by the pass that binding raises.
            dg.DataSource = ds
            ' Binding raises InitializeLayout, which colours the rows.
            dg.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Reads the worksheet named Sheet1 from an .xls workbook through the Jet 4.0 provider. That
    ''' provider handles only the Excel 8.0 (97–2003) format and is available only to 32-bit
    ''' processes. By Jet's default the first sheet row supplies the column names. Every column name
    ''' used in this form must match that header text exactly.
    ''' </summary>
    Public Shared Function ReadFromExcel(ByVal strFileName As String) As DataSet
        ' Nothing is also what the catch block sets, so callers see only two outcomes: a filled
        ' DataSet or Nothing.
        Dim ds As DataSet = Nothing
        ' Every exception from building the connection, building the adapter or filling is caught
        ' below, so a bad file never makes this method throw.
        Try
            ' The file path is inserted as is into the Data Source part, and Extended Properties
            ' names the Excel 8.0 format. The connection is not opened here, because Fill opens a
            ' closed connection itself.
            Dim conn As New System.Data.OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & strFileName & ";Extended Properties='Excel 8.0';")
            ' The $ suffix is how Jet names a whole worksheet, and the brackets are required
            ' around it. Select * returns the columns in sheet order, and that order fixes the
            ' positional cell indices the timer draws with CN.
            Dim adapter As New OleDbDataAdapter("select *  from [Sheet1$]", conn)
            ' This maps the adapter's default source table name to a DataSet table of the same
            ' name, so the sheet data lands in a table called Table.
            adapter.TableMappings.Add("Table", "Table")
            ' Fill is the step that opens the workbook. A missing, locked or unreadable file, or a
            ' workbook with no Sheet1, makes it throw, and Nothing is returned.
            ds = New DataSet
            ' Fill adds a table to ds with one column per header cell. Empty sheet cells arrive as
            ' DBNull, whose ToString gives an empty string in the colouring and timer comparisons.
            ' Because the connection was closed when Fill started, Fill closes it again before
            ' returning.
            adapter.Fill(ds)
            ' Fill has already closed the connection, and Close on a closed connection has no
            ' effect, so this leaves it closed.
            conn.Close()

        Catch objException As Exception
            'do nothing and just return dataset as nothing
            ds = Nothing
        End Try
        ' A Sheet1 with a header but no data rows still yields a DataSet with an empty table.
        ' PopulateGrid binds it, and the grid then has no rows.
        Return ds
    End Function

   
    ''' <summary>
    ''' Colours every row from its cell values and mirrors each row's Status colour onto the same
    ''' row of the companion grid. The grid raises this when data is bound, and Timer1_Tick calls it
    ''' directly. The colours match the legend labels: Warning yellow, Critical red, Normal light
    ''' green, Failure orange, DOWN light blue. A value that matches none of these leaves the cell
    ''' with whatever appearance an earlier pass gave it.
    ''' </summary>
    Private Sub dg_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles dg.InitializeLayout
        ' Any exception ends the pass silently, for example a column name not found in the sheet
        ' or a cell whose Value is Nothing. Rows not yet reached keep their previous colours, and
        ' the blank-row removal at the end does not run.
        Try
            ' With no rows, neither loop runs: nothing is coloured, nothing is deleted, and the
            ' companion is not touched.
            If Me.dg.Rows.Count > 0 Then
                ' Row i of this grid drives row i of the companion in every mirroring block below.
                ' Example: with 5 rows, i runs 0 to 4, and once frmRH exists, companion rows 0 to
                ' 4 are painted. A companion with fewer rows makes its row indexer throw, which
                ' ends the pass early.
                For i As Integer = 0 To Me.dg.Rows.Count - 1
                    ' No later branch touches this column, so it stays black on white whatever the
                    ' Status.
                    Me.dg.Rows(i).Cells("Emergency Priority").Appearance.BackColor = Color.Black
                    ' White on black is written on every pass, so it also resets any colours this
                    ' cell picked up earlier.
                    Me.dg.Rows(i).Cells("Emergency Priority").Appearance.ForeColor = Color.White
                    ' Values are compared after ToLower but without Trim, so "WARNING" matches but
                    ' " Warning" does not. Subsystem cells are coloured before the Status block,
                    ' so the off-line and DOWN cases below, which repaint these same cells, take
                    ' precedence.
                    If Me.dg.Rows(i).Cells("Hydraulic Systems").Value.ToString.ToLower.Equals("warning") Then
                        ' Example: a cell value of "Warning" lower-cases to "warning", matches
                        ' here, and turns yellow with black text. Values such as "warn" or "OK"
                        ' match none of the four branches and keep their earlier appearance.
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Hydraulic Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Hydraulic Systems").Value.ToString.ToLower.Equals("normal") Then

                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Hydraulic Systems").Value.ToString.ToLower.Equals("failure") Then

                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.Black
                    End If
                    ' Pneumatic Systems follows the same four-state mapping as Hydraulic Systems.
                    ' Each subsystem column is tested on its own, so one row can show several
                    ' different subsystem colours at once.
                    If Me.dg.Rows(i).Cells("Pneumatic Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Pneumatic Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Pneumatic Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Pneumatic Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' Water Systems uses the same mapping. Example: Water Systems "Critical" with
                    ' Status "Normal" and Mode "on-line" ends this pass with a red Water cell
                    ' beside light green identity cells, because the Normal branch below leaves
                    ' subsystem cells alone.
                    If Me.dg.Rows(i).Cells("Water Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Water Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Water Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Water Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' A/C Systems uses the same mapping. A value the timer writes into any
                    ' subsystem cell is first coloured on the pass the timer runs at the end of
                    ' that tick.
                    If Me.dg.Rows(i).Cells("A/C Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("A/C Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("A/C Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("A/C Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' Grease Systems uses the same mapping. A value of DOWN, which the timer's
                    ' subsystem tables can write, matches none of these four states. The cell then
                    ' shows DOWN but keeps its previous colour.
                    If Me.dg.Rows(i).Cells("Grease Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Grease Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Grease Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Grease Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' Fuel Systems uses the same mapping. ToString is called on the raw cell
                    ' value, so a numeric cell such as 0 becomes "0" and matches no state.
                    If Me.dg.Rows(i).Cells("Fuel Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fuel Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fuel Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fuel Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' Fire Systems is the last of the seven subsystem columns. These seven are
                    ' exactly the cells that the off-line and DOWN branches below repaint, and the
                    ' cells DOWN overwrites with NA.
                    If Me.dg.Rows(i).Cells("Fire Systems").Value.ToString.ToLower.Equals("warning") Then
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fire Systems").Value.ToString.ToLower.Equals("critical") Then
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fire Systems").Value.ToString.ToLower.Equals("normal") Then
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.LightGreen
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.Black
                    ElseIf Me.dg.Rows(i).Cells("Fire Systems").Value.ToString.ToLower.Equals("failure") Then
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.Black
                    End If

                    ' The Status colour covers the identity and count columns. For Critical,
                    ' Warning, Failure and on-line Normal, the subsystem colours set above are
                    ' kept.
                    If Me.dg.Rows(i).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                        ' A Critical status gives red with black text on the seven identity and
                        ' count columns. Emergency Priority and the seven subsystem cells are not
                        ' in this list, so they keep the colours set above.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.Red
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.Red

                        ' Text colours are set in a separate run after the backgrounds. Every
                        ' branch sets both for these seven cells, so a row that changes state
                        ' never keeps a stale foreground on them.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.Black
                        ' frmRH is Nothing during the first bind from Load, because the companion
                        ' form is created after PopulateGrid returns. That first pass colours only
                        ' this grid. Later passes paint the companion's row i, so both grids must
                        ' list the same rows in the same order.
                        If Not frmRH Is Nothing Then
                            ' The companion mirrors only these five columns. The comments column
                            ' key has two spaces before the parenthesis, and it must match the
                            ' companion's column key exactly.
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Red
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.Red
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.Red
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.Red
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.Red

                            ' Black text on red in the companion, matching this grid's Critical
                            ' row.
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.Black
                        End If
                    ElseIf Me.dg.Rows(i).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                        ' A Warning status gives yellow with black text on the same seven columns.
                        ' Subsystem cells keep their own colours, so a Warning row can still hold
                        ' a red Critical subsystem cell.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.Yellow
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.Yellow

                        ' Foreground run for the Warning colours, covering the same seven columns
                        ' in the same order as the backgrounds.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.Black
                        ' The same five companion columns as in the Critical branch, painted
                        ' yellow.
                        If Not frmRH Is Nothing Then
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Yellow
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.Yellow
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.Yellow
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.Yellow
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.Yellow

                            ' Black text, so the companion's text reads on yellow.
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.Black
                        End If
                    ElseIf Me.dg.Rows(i).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                        ' A Failure status gives orange with black text on the identity and count
                        ' columns, again leaving subsystem cells as set above.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.Orange
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.Orange


                        ' Foreground run for the Failure colours.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.Black
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.Black
                        ' Mirrors the orange onto the companion's row i.
                        If Not frmRH Is Nothing Then
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Orange
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.Orange
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.Orange
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.Orange
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.Orange

                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.Black
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.Black
                        End If
                    ElseIf Me.dg.Rows(i).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                        ' A Normal status with Mode off-line blacks out the whole row, subsystem
                        ' cells included, replacing their state colours. Only the text off-line
                        ' matches, in any case.
                        If Me.dg.Rows(i).Cells("Mode").Value.ToString.ToLower.Equals("off-line") Then
                            ' Example: Status "Normal" with Mode "Off-Line" lower-cases to
                            ' "off-line" and lands here. Mode "offline" or "off line" does not
                            ' match, and the row takes the light green branch instead.
                            Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.Black
                            Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.Black

                            ' White text on the fourteen blacked-out cells of this grid. Emergency
                            ' Priority already has the same pair from the top of the loop, so the
                            ' whole row reads white on black.
                            Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.White
                            Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.White

                            ' The companion row is blacked out as well, with white text, on the
                            ' same five columns used by every branch.
                            If Not frmRH Is Nothing Then
                                frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.Black

                                frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.White
                                frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.White
                                frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.White
                                frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.White
                                frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.White
                            End If
                        Else
                            ' Any Mode other than off-line reaches here, including an empty or
                            ' DBNull Mode, whose ToString is empty.
                            Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.LightGreen
                            Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.LightGreen

                            ' Black text on light green for the seven identity and count columns.
                            Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.Black
                            Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.Black

                            ' Light green mirrored onto companion row i.
                            If Not frmRH Is Nothing Then
                                frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.LightGreen
                                frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.LightGreen
                                frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.LightGreen
                                frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.LightGreen
                                frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.LightGreen

                                frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.Black
                                frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.Black
                            End If
                        End If
                    ElseIf Me.dg.Rows(i).Cells("Status").Value.ToString.ToLower.Equals("down") Then
                        ' A DOWN status gives light blue on all fourteen state-bearing cells,
                        ' subsystems included, so the subsystem colours set above are replaced for
                        ' this row.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Model").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Serial").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Status").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Mode").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.BackColor = Color.LightBlue
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.BackColor = Color.LightBlue

                        ' White text on light blue for those fourteen cells. Every other light
                        ' background in this pass gets black text.
                        Me.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Model").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Serial").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Status").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Mode").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Warning Count").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Failure Count").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Water Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("A/C Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Grease Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Fuel Systems").Appearance.ForeColor = Color.White
                        Me.dg.Rows(i).Cells("Fire Systems").Appearance.ForeColor = Color.White
                        ' This overwrites the subsystem values themselves, not just their colours.
                        ' NA matches no state in the colouring code or in the timer. These cells
                        ' therefore keep the light blue and the NA text until the sheet is reread.
                        Me.dg.Rows(i).Cells("Hydraulic Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("Pneumatic Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("Water Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("A/C Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("Grease Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("Fuel Systems").Value = "NA"
                        Me.dg.Rows(i).Cells("Fire Systems").Value = "NA"
                        ' The companion row turns light blue with white text. Its values are left
                        ' as they are, because only this grid's subsystem cells are rewritten.
                        If Not frmRH Is Nothing Then
                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.BackColor = Color.LightBlue
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.BackColor = Color.LightBlue
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.BackColor = Color.LightBlue
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.BackColor = Color.LightBlue
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.BackColor = Color.LightBlue

                            frmRH.dg.Rows(i).Cells("Equipment").Appearance.ForeColor = Color.White
                            frmRH.dg.Rows(i).Cells("Last Update").Appearance.ForeColor = Color.White
                            frmRH.dg.Rows(i).Cells("Position (GPS)").Appearance.ForeColor = Color.White
                            frmRH.dg.Rows(i).Cells("Event  (Comments)").Appearance.ForeColor = Color.White
                            frmRH.dg.Rows(i).Cells("Received At").Appearance.ForeColor = Color.White
                        End If
                    End If

                Next
                ' This loop runs after the colouring loop and walks backwards, so each deletion
                ' leaves the indices still to be visited unchanged. A blank Status counts as
                ' empty, and so does a DBNull Status, whose ToString is empty; such rows are
                ' dropped from the grid. The companion colours above were applied by index before
                ' these deletions.
                For i As Integer = Me.dg.Rows.Count - 1 To 0 Step -1
                    ' Unlike the state comparisons, this test trims, so a Status made only of
                    ' spaces counts as blank. Example: with rows 0 to 3 and rows 1 and 2 blank, i
                    ' goes 3, 2, 1, 0. Deleting row 2 leaves row 1 still at index 1 when it is
                    ' checked next.
                    If Me.dg.Rows(i).Cells("Status").Value.ToString.Trim.Length = 0 Then
                        ' The False argument tells the grid not to show its delete confirmation
                        ' prompt, so removal happens silently on every pass.
                        Me.dg.Rows(i).Delete(False)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each tick simulates one change. It picks a random row and moves its Status through one of
    ''' three transition tables, chosen by intCount. It does the same for one random cell of that
    ''' row, sets the next delay, then re-colours both grids. Every 20th tick rereads the sheet
    ''' instead.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped here and restarted at the end, so the next wait starts after this
        ' handler finishes. Any Interval set below applies to that wait.
        Timer1.Enabled = False
        ' Row index picked for this tick. It stays 0 when the grid is empty.
        Dim RN As Integer = 0
        ' Cell index within row RN, picked for this tick. Unlike Status, this cell is addressed by
        ' position, not by column name.
        Dim CN As Integer = 0
        ' When the grid has no rows, nothing in this block runs, and only the ElseIf at its end
        ' rereads the sheet on every 20th tick.
        If Me.dg.Rows.Count > 0 Then
            ' One Random serves both draws on this tick. It is created fresh each time with the
            ' parameterless, time-seeded constructor. The cell draw needs row RN to have at least
            ' nine cells, because Random.Next throws when its upper bound is below its lower bound
            ' of 8.
            Dim rnd As New Random()
            ' Random.Next excludes its upper bound, so RN runs from 0 to Count - 1: any row.
            RN = rnd.Next(0, Me.dg.Rows.Count)
            ' The upper bound is excluded here too, so CN runs from position 8 to the
            ' second-to-last cell. With 16 cells CN falls in 8..14. Which columns these are
            ' depends only on the sheet's column order, so reordering sheet columns changes what
            ' the simulation touches. The cell is always in the same row as the Status changed
            ' above.
            CN = rnd.Next(8, Me.dg.Rows(RN).Cells.Count - 1)
            ' This test comes first, so a reload overrides every other step. After a reload
            ' intCount runs 1..20, because the reset to 0 is followed by the increment at the end.
            ' The sheet is reread on every 20th tick, and all simulated changes are replaced by
            ' the file's values, if it can be read. Counts 0, 5, 10 and 13 have no branch below,
            ' so those ticks only re-colour.
            If intCount > 19 Then
                ' Rebinding raises the layout pass, and frmRH exists by now. Unlike the first read
                ' in Load, this pass therefore also repaints the companion. The RN and CN drawn
                ' above go unused on this tick.
                PopulateGrid()
                ' The increment at the end of the tick makes the next count 1.
                intCount = 0
                ' Cleared again after rebinding, for the same reason as in Load.
                Me.dg.ActiveRow = Nothing

            ElseIf intCount = 2 Then
                ' Counts 2, 9, 14 and 17 share this Status table: Normal→Failure, Warning→Normal,
                ' Critical→DOWN, Failure→Critical. A Status of DOWN matches no branch in any
                ' table, so once set it stays until the next reload.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    ' Example: Status "Normal" on count 2 becomes "Failure", and the layout pass
                    ' at the end of the tick turns the row's seven identity and count cells
                    ' orange.
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    ' The next delay depends on the value being replaced: 3000 ms after Normal,
                    ' 1000 after Warning, and 2000 after Critical or Failure. Every branch below
                    ' follows the same scheme.
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    ' A Warning row goes back to Normal. The end-of-tick pass then paints it light
                    ' green, unless its Mode is off-line, in which case the whole row goes black.
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    ' Interval is in milliseconds, so this one-second wait is the shortest any
                    ' step sets.
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    ' Critical goes to DOWN. On the end-of-tick pass, this row's seven subsystem
                    ' cells become NA and all fourteen state-bearing cells turn light blue.
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    ' Failure steps up to Critical, which turns red on the next pass.
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 2000
                End If
                ' Subsystem table for counts 2, 9, 14 and 17: Normal→Failure, Warning→Normal,
                ' Critical→Warning, Failure→DOWN. This runs after the Status step, so when this
                ' cell matches, its Interval replaces the one set for Status. Values outside the
                ' four states, such as DOWN or NA, are left as they are and keep the current
                ' Interval.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    ' Example: a cell at "Normal" becomes "Failure" and sets 3000 ms. If the
                    ' Status step just set 1000 ms, this replaces it.
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    ' A cell set to DOWN matches none of the four states in any table, so later
                    ' ticks leave it as it is until the next reload.
                    Me.dg.Rows(RN).Cells(CN).Value = "DOWN"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 4 Then
                ' Counts 3, 4, 12 and 18 share this Status table: Normal→DOWN, Warning→Critical,
                ' Critical→Normal, Failure→Normal.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    ' Example: Status "Normal" becomes "DOWN" here, and the row's subsystem cells
                    ' then become NA on the end-of-tick pass.
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    ' Critical and Failure both fall back to Normal in this table, so a row can go
                    ' from red or orange to light green in one tick.
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                ' Subsystem table for counts 3, 4, 12 and 18: Normal→Critical, Warning→Failure,
                ' Critical→Normal, Failure→Normal.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    ' A Normal cell jumps straight to Critical, skipping Warning. Unlike the
                    ' count-2 table, this table never writes DOWN into a cell.
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    ' A Warning cell jumps to Failure and sets the one-second wait.
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 6 Then
                ' Counts 1, 6, 7, 8, 11, 15, 16 and 19 share this table. It moves both Status and
                ' the subsystem cell one step round the cycle
                ' Normal→Warning→Critical→Failure→Normal.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    ' Example: Status "Critical" becomes "Failure" and sets 2000 ms. If the cell
                    ' at CN then holds "Warning", it becomes "Critical" and sets 1000 ms, so the
                    ' next tick comes one second after this one ends.
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                ' This step acts on position CN, not on a named column. If the sheet puts Status
                ' at a position CN can reach, the same Status can move twice in one tick.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 8 Then
                ' Count 8 repeats the count-6 cycle. Example: Status "Failure" returns to "Normal"
                ' and sets 2000 ms. If the cell at CN holds text outside the four states, such as
                ' "NA", that 2000 ms stands.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                ' Cell step of the cycle table. Whenever it matches, its wait replaces the one set
                ' by the Status step.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 9 Then
                ' Count 9 uses the count-2 table. Example: Status "Critical" becomes "DOWN" here,
                ' and the row is next restored by the reload at count 20, eleven ticks later.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 2000
                End If
                ' In this table a Critical cell eases to Warning and a Warning cell clears to
                ' Normal, while Normal and Failure cells get worse.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "DOWN"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 12 Then
                ' Count 12 uses the count-4 table. Example: Status "Warning" becomes "Critical"
                ' with a 1000 ms wait, and the row turns red on the end-of-tick pass.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                ' A Warning cell becomes Failure with 1000 ms. A cell already at Critical or
                ' Failure is reset to Normal with 2000 ms.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 15 Then
                ' Count 15 is another cycle tick. Example: a row at Normal with its CN cell at
                ' Normal becomes Warning and Warning, and both steps set 3000 ms, so the wait is
                ' three seconds.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 11 Then
                ' Count 11 is a cycle tick that follows count 10, which has no branch and only
                ' re-colours. Example: Status "Warning" becomes "Critical" and sets 1000 ms.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 17 Then
                ' Count 17 uses the count-2 table. Example: Status "Failure" goes up to "Critical"
                ' rather than back to Normal as in the cycle table.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 2000
                End If
                ' The Failure step in this table is the only subsystem step in any table that
                ' writes DOWN into a cell.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "DOWN"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 18 Then
                ' Count 18 uses the count-4 table. Example: Status "Normal" becomes "DOWN" with
                ' 3000 ms, and the reload two ticks later, at count 20, brings back the sheet's
                ' Status.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 19 Then
                ' Count 19 is the last simulated step before the reload. Whatever it changes stays
                ' visible for one wait only, because the next tick has count 20 and rereads the
                ' sheet.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 16 Then
                ' Count 16 is a cycle tick. Example: Status "Critical" becomes "Failure", and the
                ' row turns orange on the end-of-tick pass.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 14 Then
                ' Count 14 uses the count-2 table, so a Normal row turns straight to Failure,
                ' shown orange, with a 3000 ms wait.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "DOWN"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 3 Then
                ' Count 3 uses the count-4 table. Example: Status "Failure" returns to "Normal"
                ' with a 2000 ms wait.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "DOWN"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                ' A Normal cell becomes Critical, shown red on the next pass if CN fell on one of
                ' the seven subsystem columns.
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 1 Then
                ' Count 1 applies the cycle table on the first tick after a reload. At program
                ' start, the first tick has count 0 instead and only re-colours.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            ElseIf intCount = 7 Then
                ' Counts 6, 7 and 8 are consecutive cycle ticks. If the same row is drawn all
                ' three times, its Status can move three steps, for example from Normal through
                ' Warning and Critical to Failure.
                If Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells("Status").Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells("Status").Value = "Normal"
                    Timer1.Interval = 2000
                End If
                If Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("normal") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Warning"
                    Timer1.Interval = 3000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("warning") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Critical"
                    Timer1.Interval = 1000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("critical") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Failure"
                    Timer1.Interval = 2000
                ElseIf Me.dg.Rows(RN).Cells(CN).Value.ToString.ToLower.Equals("failure") Then
                    Me.dg.Rows(RN).Cells(CN).Value = "Normal"
                    Timer1.Interval = 2000
                End If
            End If
            ' Colours are set only by the layout handler, so the pass is rerun by hand after every
            ' tick. This includes the reload tick, where binding has already raised it once. The
            ' handler never reads its event args, so Nothing is accepted. The rerun also turns the
            ' subsystems of any row newly set to DOWN into NA and removes rows with an empty
            ' Status.
            dg_InitializeLayout(Me, Nothing)
        ElseIf intCount > 19 Then
            ' No rows are shown, as after a workbook that could not be read at start, so only the
            ' reread runs.
            PopulateGrid()
            ' Reset to 0 as in the main reload path. With the increment below, the next count is
            ' 1.
            intCount = 0
            Me.dg.ActiveRow = Nothing
        End If
        ' The field starts at 0, so at program start the first reload comes on the 21st tick.
        ' After that, counts 1 to 20 give one reload every 20 ticks. The count advances on every
        ' tick, including ticks with an empty grid.
        intCount = intCount + 1
        ' Restarting the timer begins a new wait of the last Interval assigned, so a tick where no
        ' table matched keeps the previous tick's wait. If an exception escaped the code above,
        ' this line would not run and no further ticks would fire.
        Timer1.Enabled = True
    End Sub
End Class
