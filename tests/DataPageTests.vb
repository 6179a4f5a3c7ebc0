Imports System.IO
Imports System.Text

''' <summary>The data page: a registered monitor's stored log, its filters, renaming, export and print.</summary>
Public Class DataPageTests

    ''' <summary>
    ''' The fact first makes the working directory a new copy of the stored log through WithLog. It
    ''' then runs the body in its own application domain, so the program starts with new module
    ''' state but finds that directory as its current one. The other facts here pair their bodies
    ''' the same way.
    ''' </summary>
    <Fact>
    Public Sub SelectingMonitorShowsItsStoredLogNewestFirstOrSaysThereIsNone()
        AppHost.WithLog()
        Fresh.Run(AddressOf ShowLog)
    End Sub

    Shared Sub ShowLog()
        Dim mem = MonitorJobTests.MemoryFile()
        ' The path MemoryFile gives is moved aside before the program starts, so the first
        ' selection finds no memory file. The file is moved back before the second selection.
        File.Move(mem, mem & ".away")
        Using app As New AppHost(Environment.CurrentDirectory)
            app.SelectMonitor()
            ' Attention confirms the notice and returns its text. Without an answer the program
            ' would stay inside the notice.
            Assert.Equal("データメモリファイルが有りません。", AppHost.Attention())
            File.Move(mem & ".away", mem)
            ' With the file back in place, the same click loads the 15 stored records into
            ' DataGridView2.
            app.SelectMonitor()
            Dim rows As List(Of DataGridViewRow) = Nothing
            app.Ui(Sub() rows = app.Form.DataGridView2.Rows.Cast(Of DataGridViewRow).ToList())
            Dim dates = rows.Select(Function(r) CDate(r.Cells(0).Value)).ToList()
            Assert.Equal(15, rows.Count)
            ' The newest-first rule: the dates read from the first column must already equal their
            ' own descending order.
            Assert.Equal(dates.OrderByDescending(Function(d) d), dates)
            Dim shown As List(Of String) = Nothing
            ' FormattedValue is read on the UI thread because it runs the grid's formatting.
            ' Columns 3 and 5 give each row's reading and its alarm setting.
            app.Ui(Sub() shown = rows.Select(Function(r) CStr(r.Cells(3).FormattedValue) & " " & CStr(r.Cells(5).FormattedValue)).ToList())
            ' Rows 7 and 8 show range texts instead of numbers; the memory-file test reads their
            ' stored values as -99999999 and 99999999. Row 14, the oldest, shows plain two-decimal
            ' values and an alarm setting of 15.00.
            Assert.Equal({"UNDER OFF", "OVER OFF", "10.00 15.00"}, {shown(7), shown(8), shown(14)})
        End Using
    End Sub

    <Fact>
    Public Sub SpotButtonsAndAlarmAndRangeTogglesFilterTheGrid()
        AppHost.WithLog()
        Fresh.Run(AddressOf Filter)
    End Sub

    Shared Sub Filter()
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form
            ' After the selection all 15 rows are shown, and each click below starts from what the
            ' previous one left.
            app.SelectMonitor()
            ' Every filter keeps the grid's headers, with LowAL hidden, and its date format.
            Dim heads = "測定日時 spot 測定モード 残留塩素濃度 水温 警報設定値 校正日時 yy/MM/dd H:mm:ss"
            ' The filter action and both reads run inside one Ui call, so the grid is never read
            ' between a click and its refiltering. The rows come back as "spot:reading" pairs
            ' joined by spaces, and the headers are checked on every call.
            Dim shown = Function(act As Action) As String
                            Dim s As String = Nothing, h As String = Nothing
                            app.Ui(Sub()
                                       act()
                                       s = String.Join(" ", m.DataGridView2.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(1).Value & ":" & r.Cells(3).FormattedValue))
                                       h = String.Join(" ", m.DataGridView2.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText)) &
                                           " " & m.DataGridView2.Columns(0).DefaultCellStyle.Format
                                   End Sub)
                            Assert.Equal(heads, h)
                            Return s
                        End Function
            ' Raise calls the control's own OnClick as a user's click would. The AL and Err
            ' toggles are pressed with PerformClick instead.
            Dim click = Sub(c As Control) AppHost.Raise(c, "OnClick", EventArgs.Empty)
            ' Starting from all spots, Tank1 leaves only spot 1's three rows, newest first.
            Assert.Equal("1:10.50 1:10.25 1:10.00", shown(Sub() click(m.Pm1_btn_Tank1)))
            ' A second spot button adds its spot to the one already shown rather than replacing
            ' it.
            Assert.Equal("3:30.50 1:10.50 3:UNDER 1:10.25 3:30.00 1:10.00", shown(Sub() click(m.Pm1_btn_Tank3)))
            ' AL drops 1:10.00, the oldest row, which is the only one shown with an alarm setting
            ' rather than OFF.
            Assert.Equal("3:30.50 1:10.50 3:UNDER 1:10.25 3:30.00", shown(Sub() m.Pm1_btn_AL.PerformClick()))
            ' Err drops the range-text row 3:UNDER.
            Assert.Equal("3:30.50 1:10.50 1:10.25 3:30.00", shown(Sub() m.Pm1_btn_Err.PerformClick()))
            ' TankA shows all spots again while AL and Err still apply: 15 rows less the alarm
            ' row, the UNDER row and the OVER row leave 12.
            Assert.Equal(12, shown(Sub() click(m.Pm1_btn_TankA)).Split(" "c).Length)
            ' After TankA, one spot button shows that spot alone; the OVER row stays hidden by
            ' Err.
            Assert.Equal("2:20.50 2:20.00", shown(Sub() click(m.Pm1_btn_Tank2)))
            ' A second press of Err brings the range-text row back.
            Assert.Equal("2:20.50 2:OVER 2:20.00", shown(Sub() m.Pm1_btn_Err.PerformClick()))
            ' TankA, with AL pressed again, gives back all 15 rows.
            Assert.Equal(15, shown(Sub()
                                       click(m.Pm1_btn_TankA)
                                       m.Pm1_btn_AL.PerformClick()
                                   End Sub).Split(" "c).Length)
        End Using
    End Sub

    <Fact>
    Public Sub RenameIsAskedKeptOnYesUndoneOnNoOrEscAndSavedOnExit()
        AppHost.WithLog()
        Fresh.Run(AddressOf Rename)
    End Sub

    Shared Sub Rename()
        ' The SYSTEM path is kept so the saved files can be read after the program has exited and
        ' the using block has ended.
        Dim sys = Path.Combine(Environment.CurrentDirectory, "SYSTEM")
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form, tb = m.Pm1_tb_DvName
            app.SelectMonitor()
            ' A key-down comes before the text change, as it would when a user types into the name
            ' box.
            Dim type = Sub(name As String) app.Ui(Sub()
                                                      tb.Focus()
                                                      AppHost.Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.T))
                                                      tb.Text = name
                                                  End Sub)
            ' Enter goes to the form's ProcessDialogKey through BeginInvoke, because the
            ' confirmation it opens would block an Invoke.
            Dim enter = Sub() m.BeginInvoke(Sub() AppHost.Raise(m, "ProcessDialogKey", Keys.Enter))
            ' The name shows in three places: the text box, the stored device info and the device
            ' panel's name box.
            Dim state = Function() As String
                            Dim s As String = Nothing
                            app.Ui(Sub() s = tb.Text & "|" & zenneria.Dev_Info(0).dv_name & "|" & m.Pn_LLItem.Controls.OfType(Of DevicePanel).Single().Dtb_Name.Text)
                            Return s
                        End Function
            Dim asked As String = Nothing
            type("Tank A") : enter()
            AppHost.Answer(Of RoundForm)(Sub(f)
                                             asked = f.Message
                                             f.btn_Yes.PerformClick()
                                         End Sub)
            Assert.Equal("モニタ管理名を変更しますか？", asked)
            ' After Yes, all three places hold the new name.
            Assert.Equal("Tank A|Tank A|Tank A", state())
            type("Tank B") : enter()
            AppHost.Answer(Of RoundForm)(Sub(f) f.btn_No.PerformClick())
            ' The No click runs asynchronously, so the test waits for the old name to come back
            ' rather than checking once.
            AppHost.WaitFor(Function() state() = "Tank A|Tank A|Tank A", 5)
            type("Tank C")
            ' Escape undoes the typed name before Enter, so the Enter that follows asks nothing
            ' and leaves the name unchanged.
            app.Ui(Sub() AppHost.Raise(tb, "OnKeyDown", New KeyEventArgs(Keys.Escape)))
            enter()
            Assert.Equal("Tank A|Tank A|Tank A", state())
            Assert.False(Application.OpenForms.OfType(Of RoundForm).Any(Function(f) f.Visible))
            ' The close button ends the program; the wait for no open forms lets the program write
            ' its files before they are read.
            m.BeginInvoke(Sub() m.Btn_Close.PerformClick())
            AppHost.WaitFor(Function() Application.OpenForms.Count = 0, 10)
        End Using
        ' The devices file and the monitor's config file both keep the name confirmed with Yes. In
        ' the config file it is on the third line.
        Assert.Contains("DeviceName      ,""Tank A""", File.ReadAllLines(Path.Combine(sys, "PR-v.devices")))
        Assert.Equal("DeviceName      ,""Tank A""", File.ReadAllLines(Path.Combine(sys, Monitor.MFG & ".config"))(2))
    End Sub

    <Fact>
    Public Sub ExportWritesSelectedRowsAsShiftJisCsvAndShownRowsAsXlsxWithRangeAndAlarmTexts()
        AppHost.WithLog()
        Fresh.Run(AddressOf Export)
    End Sub

    Shared Sub Export()
        Dim dir = Environment.CurrentDirectory
        ' The newest record gets a lower alarm below one.
        Dim mem = MonitorJobTests.MemoryFile(), lines = File.ReadAllLines(mem), fields = lines(0).Split(","c)
        ' The first line of the memory file is the newest record, the grid's row 0. Its field 5
        ' becomes " 0.40", which the CSV shows as 0.40 and the workbook as 0.4.
        fields(5) = " 0.40"
        lines(0) = String.Join(",", fields)
        File.WriteAllLines(mem, lines)
        Using app As New AppHost(dir)
            Dim m = app.Form
            ' saveAs waits up to ten seconds for the save dialog by its title. It puts the full
            ' path into the combo box holding the default .xlsx name, then presses Save on the
            ' dialog's own thread.
            Dim saveAs = Sub(name As String)
                             Dim f = AppHost.WaitFor(Function() Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "ファイルの保存先を選択してください"), 10)
                             f.Invoke(Sub()
                                          f.Controls.OfType(Of ComboBox).Single(Function(c) c.Text.EndsWith(".xlsx")).Text = Path.Combine(dir, name)
                                          f.Controls.OfType(Of Button).Single(Function(b) b.Text = "Save").PerformClick()
                                      End Sub)
                         End Sub
            app.SelectMonitor()
            ' With the selection cleared, the first CSV export has nothing to write and shows the
            ' notice asking for data to be selected.
            app.Ui(Sub() m.DataGridView2.ClearSelection())
            ' The CSV picture button acts on mouse-up; BeginInvoke is used because the handler
            ' opens a notice.
            m.BeginInvoke(Sub() AppHost.Raise(m.Pm1_pb_CSV_btn, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
            Assert.Equal("データを選択してください。", AppHost.Attention())
            app.Ui(Sub()
                       ' These are the same rows the first test checks: the newest, the two
                       ' range-text rows and the oldest.
                       For Each i In {0, 7, 8, 14} : m.DataGridView2.Rows(i).Selected = True : Next
                   End Sub)
            m.BeginInvoke(Sub() AppHost.Raise(m.Pm1_pb_CSV_btn, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
            saveAs("sel.csv")
            Assert.Equal("CSVファイルをエクスポートしました。", AppHost.Attention())
            Dim csv = File.ReadAllLines(Path.Combine(dir, "sel.csv"), Encoding.GetEncoding("shift_jis"))
            ' The CSV header names the lower-alarm column where the grid's visible headers name
            ' the alarm setting.
            Assert.Equal("測定日時,spot,測定モード,残留塩素濃度,水温,下限警報,校正日時", csv(0))
            ' The four selected rows come out in grid order. Fields 3 and 5 give 50.50 0.40 for
            ' the edited record and keep the UNDER, OVER and OFF texts.
            Assert.Equal({"50.50 0.40", "UNDER OFF", "OVER OFF", "10.00 15.00"}, csv.Skip(1).Select(Function(l) l.Split(","c)(3) & " " & l.Split(","c)(5)))

            ' The menu export writes every shown row regardless of the selection.
            m.BeginInvoke(Sub() m.Tsm_Export.PerformClick())
            saveAs("all.xlsx")
            Assert.Equal("XLSXファイルをエクスポートしました。", AppHost.Attention())
            Using wb As New ClosedXML.Excel.XLWorkbook(Path.Combine(dir, "all.xlsx"))
                Dim sh = wb.Worksheet(1)
                ' 16 used rows are the header plus all 15 records.
                Assert.Equal(16, sh.LastRowUsed().RowNumber())
                ' Sheet rows 2, 9, 10 and 16 are grid rows 0, 7, 8 and 14 shifted by the header
                ' and one-based numbering. Numbers are stored as numbers (50.5, 10), while range
                ' texts stay text.
                Assert.Equal({"50.5 0.4", "UNDER OFF", "OVER OFF", "10 15"}, {2, 9, 10, 16}.Select(Function(r) sh.Cell(r, 4).Value.ToString() & " " & sh.Cell(r, 6).Value.ToString()))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsRowsAndClosesAndItsPrintButtonPrintsToThePrinter()
        AppHost.WithLog()
        Fresh.Run(AddressOf Print)
    End Sub

    Shared Sub Print()
        ' Printed output is counted as files in the PDF folder under the user's profile; a folder
        ' that does not exist counts as zero.
        Dim pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim count = Function() If(Directory.Exists(pdfs), Directory.GetFiles(pdfs).Length, 0)
        Using app As New AppHost(Environment.CurrentDirectory)
            Dim m = app.Form
            app.SelectMonitor()
            m.BeginInvoke(Sub() m.Tsm_Print.PerformClick())
            Dim pv = AppHost.Answer(Of PrintPreviewDialog)(Sub(f) AppHost.Raise(f, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 9, 9, -120)))
            ' With nothing selected, the print table is filled with all 15 shown rows.
            AppHost.WaitFor(Function() ZenneriaPrint.PrtDataTable IsNot Nothing AndAlso ZenneriaPrint.PrtDataTable.Rows.Count = 15, 10)
            ' All 15 rows fit on one page, so the page count is 1.
            Assert.Equal({"1", "PR-viewer", "ZENNERIA PR Series"}, {CStr(ZenneriaPrint.PrtPageMax), ZenneriaPrint.PrtTitle, ZenneriaPrint.PrtMonName})
            ' Two pages side by side show more than the one page there is: the wheel stays on page 1.
            Threading.Thread.Sleep(200)
            pv.Invoke(Sub()
                          pv.PrintPreviewControl.Columns = 2
                          AppHost.Raise(pv, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 9, 9, -120))
                      End Sub)
            ' StartPage is zero-based, so 0 means the preview still starts at page 1.
            Assert.Equal(0, pv.PrintPreviewControl.StartPage)
            pv.Invoke(Sub() pv.Close())
            ' The menu path clears the selection once its preview has closed.
            AppHost.WaitFor(Function() m.DataGridView2.SelectedRows.Count = 0, 10)
            ' Two selected rows make the button path print only those rows, as the print table's
            ' count of 2 below shows.
            app.Ui(Sub()
                       m.DataGridView2.Rows(3).Selected = True
                       m.DataGridView2.Rows(8).Selected = True
                   End Sub)
            Dim before = count()
            m.BeginInvoke(Sub() AppHost.Raise(m.Pm1_pb_Print_btn, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)))
            pv = AppHost.Answer(Of PrintPreviewDialog)(Sub(f)
                                                           Dim bar = f.Controls.OfType(Of ToolBar).Single()
                                                           ' The preview toolbar's first button is its print
                                                           ' button; raising OnButtonClick prints as a click on
                                                           ' it would.
                                                           AppHost.Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(0)))
                                                       End Sub)
            AppHost.WaitFor(Function() ZenneriaPrint.PrtDataTable.Rows.Count = 2, 10)
            pv.Invoke(Sub() pv.Close())
            AppHost.WaitFor(Function() count() > before, 30)
            ' After the first new file appears, the two-second pause lets any second file arrive,
            ' so exactly one printed file is proved.
            Threading.Thread.Sleep(2000)
            Assert.Equal(before + 1, count())
        End Using
    End Sub

End Class
