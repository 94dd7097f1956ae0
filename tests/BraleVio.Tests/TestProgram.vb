Imports System.Collections.ObjectModel
Imports System.Linq
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the program as its own start does, on a fresh BraleVio.dat in a folder of its own.</summary>
Friend Module TestProgram

    ''' <summary>
    ''' Each call builds a new database in a unique temp folder from BraleVio.sql in the test output
    ''' folder. It then makes that folder current, so the program's relative "BraleVio.dat" resolves
    ''' there. CurrentDirectory is process-wide, which is why parallel test runs are disabled.
    ''' </summary>
    Friend Function StartProgram() As Global.BraleVio.My.MyApplication
        Dim strDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "BraleVio.Tests", Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(strDir)
        ' The connection is closed before the program starts, so the program opens the finished
        ' file itself.
        Using con As New SqliteConnection("Data Source=" & IO.Path.Combine(strDir, "BraleVio.dat"))
            con.Open()
            Using cmd As SqliteCommand = con.CreateCommand()
                cmd.CommandText = IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "BraleVio.sql"))
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Environment.CurrentDirectory = strDir
        Messages.Clear()
        ' Messages is emptied at each start, and a new answering timer is started for the run.
        P_subAnswerMessages()
        ' The desktop's opener, which the exports call, opens nothing during the tests.
        Environment.SetEnvironmentVariable("BROWSER", "true")
        Dim app As New Global.BraleVio.My.MyApplication
        ' OnStartup is raised directly with an empty command line, so no message loop of the
        ' application is started.
        P_subRaise(app, "OnStartup", New StartupEventArgs(New ReadOnlyCollection(Of String)(New String() {})))
        Return app
    End Function

    Friend Sub StopProgram(ByVal app As Global.BraleVio.My.MyApplication)
        P_subRaise(app, "OnShutdown")
    End Sub

    ''' <summary>
    ''' The method is looked up on WindowsFormsApplicationBase, where it is declared. Invoke
    ''' dispatches virtually, so an override in MyApplication runs. OnShutdown passes no arguments
    ''' through the empty ParamArray.
    ''' </summary>
    Private Sub P_subRaise(ByVal app As Global.BraleVio.My.MyApplication, ByVal strMethod As String, ByVal ParamArray args() As Object)
        GetType(WindowsFormsApplicationBase).GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, args)
    End Sub

    ''' <summary>The texts of the message boxes the program showed, each answered with Answer.</summary>
    Friend ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Shared across tests: a test that sets it changes the answer for every later message box.
    ''' </summary>
    Friend Answer As DialogResult = DialogResult.Yes

    Private Sub P_subAnswerMessages()
        ' The tick runs on the UI thread whenever messages are pumped, including inside a message
        ' box's modal loop. This timer is never stopped, so it answers every message box that
        ' follows.
        Dim tmr As New Timer With {.Interval = 40}
        AddHandler tmr.Tick, Sub()
                                 ' ToArray takes a snapshot, because clicking a button closes the
                                 ' form and changes OpenForms during the loop.
                                 For Each frm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                     If Not frm.GetType().Name = "MessageBoxForm" OrElse Not frm.Visible Then Continue For
                                     Messages.Add(CStr(P_fncField(frm, "msgbox_text")))
                                     Dim buttons() As Button = P_fncField(frm, "buttons")
                                     ' The button whose DialogResult matches Answer is clicked. If
                                     ' none matches, the first non-empty slot is used; for
                                     ' example, an OK-only box with Answer Yes gets OK.
                                     Dim btn As Button = buttons.FirstOrDefault(Function(b) b IsNot Nothing AndAlso b.DialogResult = Answer)
                                     If btn Is Nothing Then btn = buttons.First(Function(b) b IsNot Nothing)
                                     btn.PerformClick()
                                 Next
                             End Sub
        tmr.Start()
    End Sub

    Private Function P_fncField(ByVal obj As Object, ByVal strName As String) As Object
        ' GetField returns Nothing for a missing field, and GetValue then throws.
        Return obj.GetType().GetField(strName, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(obj)
    End Function

    ''' <summary>Answers the next save dialog with strPath: types it as the file name and presses Save.</summary>
    Friend Sub WhenSaveDialog(ByVal strPath As String)
        ' A one-shot timer that keeps polling until a visible DialogForm shows a combo box whose
        ' text ends in ".xls", the prefilled file name.
        Dim tmr As New Timer With {.Interval = 40}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm")
                                 If frm Is Nothing Then Return
                                 Dim controls As List(Of Control) = P_fncAllControls(frm)
                                 Dim cboName As ComboBox = controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.Text.EndsWith(".xls"))
                                 If cboName Is Nothing Then Return
                                 ' The timer is stopped and disposed before the click, so a tick
                                 ' pumped during Save cannot act a second time.
                                 tmr.Stop()
                                 tmr.Dispose()
                                 cboName.Text = strPath
                                 ' The mnemonic ampersand is removed, so "&Save" also matches.
                                 controls.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>
    ''' Depth-first: each control comes before its own children.
    ''' </summary>
    Private Function P_fncAllControls(ByVal ctl As Control) As List(Of Control)
        Dim lst As New List(Of Control)
        For Each c As Control In ctl.Controls
            lst.Add(c)
            lst.AddRange(P_fncAllControls(c))
        Next
        Return lst
    End Function

    ''' <summary>Runs action on the first visible form of type T once it shows (a modal one included).</summary>
    Friend Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        Dim tmr As New Timer With {.Interval = 40}
        AddHandler tmr.Tick, Sub()
                                 ' OfType also matches forms derived from T; only the first
                                 ' visible one gets the action, once.
                                 Dim frm As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                 If frm Is Nothing Then Return
                                 tmr.Stop()
                                 tmr.Dispose()
                                 action(frm)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>Test data: supplier 0001 of industry 001 (taxed per slip, rounding down) and its items 0001 and 0002 of class 001.</summary>
    Friend Sub AddSupplierAndItems()
        ' These rows go through the program's own connection, so StartProgram must have run first.
        ' Both items point back to TRADE_CD 0001.
        G_objDbClient.ExecuteNonQuery("INSERT INTO BMT004 (TRADE_CD, TRADE_NM, FORMAL_NM1, TRADE_CHARGE, ZIP_CD, ADDRESS1, TEL, TAX_FLG, TAX_UNIT, TAX_ROUND, UNSETTLE_FLG)" & _
                                      " VALUES ('0001', '東西文具', '東西文具株式会社', '田中', '100-0001', '東京都千代田区1-1', '03-0000-0001', 0, 2, 3, 0)")
        G_objDbClient.ExecuteNonQuery("INSERT INTO BMT071 (TRADE_CD, INDUSTRY_CD) VALUES ('0001', '001')")
        G_objDbClient.ExecuteNonQuery("INSERT INTO BMT041 (MATERIAL_CD, MATERIAL_NM, CLASS_CD, UNIT, TRD_PRICE, LOT_ORDER_CNT, TRADE_CD, UNSETTLE_FLG)" & _
                                      " VALUES ('0001', 'ボールペン', '001', '本', 120, 0, '0001', 0), ('0002', 'コピー用紙', '001', '箱', 1500, 0, '0001', 0)")
    End Sub

    ''' <summary>Presses a key on a control.</summary>
    Friend Sub PressKey(ByVal ctl As Control, ByVal objKey As Keys)
        ' Only OnKeyDown is called: no preprocessing, no KeyPress and no KeyUp.
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {New KeyEventArgs(objKey)})
    End Sub

    ''' <summary>Types on the keyboard into the focused control: each key down, then its character, as Mono's message loop hands them on.</summary>
    Friend Sub TypeKeys(ByVal strKeys As String)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim mthPreProcess As MethodInfo = GetType(Control).GetMethod("PreProcessControlMessageInternal", flags, Nothing, {GetType(Message).MakeByRefType()}, Nothing)
        Dim mthWndProc As MethodInfo = GetType(Control).GetMethod("WndProc", flags)
        For Each ch As Char In strKeys
            ' &H100 is WM_KEYDOWN and &H102 is WM_CHAR. The key-down carries the upper-case code,
            ' as letter virtual keys do, and the character carries the key as typed: "a" sends
            ' &H41, then &H61.
            For Each intMsg As Integer In {&H100, &H102}
                ' The focused control is found again for each message, because a key such as Enter
                ' can move focus; First throws if nothing has focus.
                Dim ctl As Control = Application.OpenForms.Cast(Of Form).SelectMany(Function(f) P_fncAllControls(f)).First(Function(c) c.Focused)
                Dim args() As Object = {Message.Create(ctl.Handle, intMsg, New IntPtr(AscW(If(intMsg = &H100, Char.ToUpperInvariant(ch), ch))), IntPtr.Zero)}
                ' WndProc runs only when preprocessing did not already consume the message.
                If CInt(mthPreProcess.Invoke(ctl, args)) <> PreProcessControlState.MessageProcessed Then mthWndProc.Invoke(ctl, args)
            Next
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>Clicks (or double-clicks) a cell of a grid with the mouse, at the cell's place on the unscrolled grid.</summary>
    Friend Sub ClickCell(ByVal sheet As GrapeCity.Win.ElTabelle.Sheet, ByVal intCol As Integer, ByVal intRow As Integer, Optional ByVal blnDouble As Boolean = False)
        ' The point is 3 pixels inside the cell's top-left corner. For example, with a 40 pixel
        ' row header and column 0 at 80 pixels, clicking column 1 gives x = 40 + 3 + 80 = 123.
        ' Hidden columns add nothing, but hidden rows are still counted.
        Dim x As Integer = If(sheet.RowHeaders.Visible, sheet.RowHeaders.Width, 0) + 3
        For c As Integer = 0 To intCol - 1
            If Not sheet.Columns(c).Hidden Then x += sheet.Columns(c).Width
        Next
        Dim y As Integer = sheet.ColumnHeaders.MaxRows * sheet.ColumnHeaders.Height + 3
        For r As Integer = 0 To intRow - 1
            y += sheet.Rows(r).Height
        Next
        ' A single click sends only a mouse-down, with no mouse-up; a double click sends the
        ' double-click event with a click count of 2.
        Dim strMethod As String = If(blnDouble, "OnMouseDoubleClick", "OnMouseDown")
        GetType(Control).GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(sheet, {New MouseEventArgs(MouseButtons.Left, If(blnDouble, 2, 1), x, y, 0)})
    End Sub

    ''' <summary>Runs a query on the program's database and returns the first value.</summary>
    Friend Function QueryValue(ByVal strSql As String) As Object
        Using rd As Common.DbDataReader = G_objDbClient.ExecuteReader(strSql)
            ' Returns the first column of the first row, or Nothing when there are no rows; the
            ' reader is disposed on return.
            Return If(rd.Read(), rd(0), Nothing)
        End Using
    End Function

End Module
