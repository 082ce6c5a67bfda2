' Drives Form1 as the program does, with stubs/powershell.exe on PATH and a device table of the test's own.
' The tests share PATH and the table, so they stay in this one class, which xunit runs one test at a time.
Public Class Form1Tests
    Implements IDisposable

    Private Const Keypad As String = "ACPI\PNP0303\1,PS/2 Keyboard,Keyboard,OK"
    Private Const External As String = "HID\KB\2,HID Keyboard,Keyboard,Error"
    ''' <summary>
    ''' Five parent steps up from the test binaries' directory, where the stub powershell.exe lives.
    ''' </summary>
    Private ReadOnly stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs"))
    ''' <summary>
    ''' GetTempFileName creates a new empty file, and xunit builds a new instance for each test, so
    ''' each test writes its own table.
    ''' </summary>
    Private ReadOnly table As String = Path.GetTempFileName()
    ''' <summary>
    ''' Read before the constructor changes PATH, so Dispose can put back the value the process
    ''' started with.
    ''' </summary>
    Private ReadOnly searchPath As String = Environment.GetEnvironmentVariable("PATH")
    Private form As Form1

    Public Sub New()
        Environment.SetEnvironmentVariable("KEYPAD_DEVICES", table)
        ' The stubs directory goes first, so its powershell.exe is found before any other on the
        ' search path.
        Environment.SetEnvironmentVariable("PATH", stubs & ":" & searchPath)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form?.Dispose()
        Environment.SetEnvironmentVariable("PATH", searchPath)
        File.Delete(table)
    End Sub

    ' Writes the device table and shows Form1, which lists it; returns the captions of the message boxes.
    Private Function Start(ParamArray rows() As String) As List(Of String)
        ' The header row always comes first, then the test's rows in the order given.
        File.WriteAllLines(table, {"InstanceId,FriendlyName,Class,Status"}.Concat(rows))
        form = New Form1()
        ' An empty result means showing the form raised no message box.
        Return Answer(AddressOf form.Show)
    End Function

    ' Selects the grid's row (none for -1), then presses the button.
    Private Function Press(button As String, row As Integer) As List(Of String)
        ' Clearing first keeps a selection from an earlier Press from carrying over.
        Grid().ClearSelection()
        If row >= 0 Then Grid().Rows(row).Selected = True
        Return Answer(AddressOf CType(form.Controls.Find(button, True)(0), Button).PerformClick)
    End Function

    ' Runs the action, closing each message box that it shows, and returns their captions.
    Private Function Answer(action As Action) As List(Of String)
        Dim captions As New List(Of String)
        ' Message boxes run their own modal loop, which still dispatches this timer's ticks, so
        ' each box gets closed within about 50 ms; the Using stops the ticks once the action
        ' returns.
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       ' ToList takes a snapshot, because closing a box removes it
                                       ' from OpenForms while the loop runs.
                                       For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                           captions.Add(box.Text)
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return captions
    End Function

    Private Function Grid() As DataGridView
        Return CType(form.Controls.Find("DataGridView1", True)(0), DataGridView)
    End Function

    Private Function Listed() As String()
        ' A row becomes its cell values joined by "|", e.g. "HID\KB\2|HID Keyboard|Disabled".
        Return Grid().Rows.Cast(Of DataGridViewRow)().Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.Value))).ToArray()
    End Function

    <Fact>
    Public Sub StartListsTheKeyboardsWithTheirState()
        ' The Unknown keyboard and the mouse are left out, OK shows as Enabled and Error as
        ' Disabled.
        Assert.Empty(Start(Keypad, External, "HID\KB\3,USB Keyboard,Keyboard,Unknown", "HID\MOUSE\4,HID Mouse,Mouse,OK"))
        Assert.Equal({"ACPI\PNP0303\1|PS/2 Keyboard|Enabled", "HID\KB\2|HID Keyboard|Disabled"}, Listed())
    End Sub

    <Fact>
    Public Sub DisableSwitchesTheSelectedKeyboardOff()
        Start(Keypad, External)
        Assert.Equal({"Success"}, Press("btnDisable", 0))
        Assert.Equal({"ACPI\PNP0303\1,PS/2 Keyboard,Keyboard,""Error""", External}, File.ReadAllLines(table).Skip(1))
    End Sub

    <Fact>
    Public Sub EnableSwitchesTheSelectedKeyboardOn()
        Start(Keypad, External)
        Assert.Equal({"Success"}, Press("btnEnable", 1))
        Assert.Equal({Keypad, "HID\KB\2,HID Keyboard,Keyboard,""OK"""}, File.ReadAllLines(table).Skip(1))
    End Sub

    <Fact>
    Public Sub EitherButtonWithNoRowSelectedWarnsAndChangesNothing()
        Start(Keypad, External)
        Assert.Equal({"Error"}, Press("btnDisable", -1))
        Assert.Equal({"Error"}, Press("btnEnable", -1))
        Assert.Equal({Keypad, External}, File.ReadAllLines(table).Skip(1))
    End Sub

    <Fact>
    Public Sub AFailedCommandShowsTheErrorAndNoSuccess()
        Start(Keypad)
        ' The stand-in fails, exiting with 1, once no device table is named.
        Environment.SetEnvironmentVariable("KEYPAD_DEVICES", Nothing)
        ' The failure box has an empty caption, and no "Success" box follows it.
        Assert.Equal({""}, Press("btnDisable", 0))
        Assert.Equal({""}, Press("btnEnable", 0))
    End Sub

    <Fact>
    Public Sub PowerShellMissingShowsTheErrorAndAnEmptyList()
        Environment.SetEnvironmentVariable("PATH", searchPath)
        ' With PATH restored, no stub is found.
        Assert.Equal({""}, Start(Keypad))
        Assert.Empty(Listed())
    End Sub

    <Fact>
    Public Sub ARowWhoseNameHoldsACommaIsLeftOut()
        Start(Keypad, "HID\KB\2,""HID Keyboard, Media"",Keyboard,OK")
        Assert.Equal({"ACPI\PNP0303\1|PS/2 Keyboard|Enabled"}, Listed())
    End Sub

    <Fact>
    Public Sub AnInstanceIdHoldingQuotesIsStillDisabled()
        ' ChrW(8217) is the right single quotation mark, so the id holds both a straight and a
        ' curly quote.
        Start("ACPI\O'K" & ChrW(8217) & "1,PS/2 Keyboard,Keyboard,OK")
        Press("btnDisable", 0)
        Assert.Equal("ACPI\O'K" & ChrW(8217) & "1,PS/2 Keyboard,Keyboard,""Error""", File.ReadAllLines(table)(1))
    End Sub
End Class
