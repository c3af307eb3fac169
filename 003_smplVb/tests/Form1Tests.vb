' Runs Form1 as the program shows it, against the driver stand-in in stubs/ with AW_BOARDS set here.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' Set only by GetDeviceInfo. The start-up test runs its own Form1 through the entry point and
    ''' leaves this Nothing, so Dispose uses ?. to skip it.
    ''' </summary>
    Private form As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        form?.Dispose()
    End Sub

    ''' <summary>
    ''' Collects the names of the enabled buttons, text boxes and combo boxes that sit directly on
    ''' the form. It sorts them ordinally so the tests can compare them with fixed arrays. Labels
    ''' and nested controls never appear.
    ''' </summary>
    Private Shared Function EnabledInputs(f As Form) As String()
        Return f.Controls.Cast(Of Control)().
            Where(Function(c) c.Enabled AndAlso (TypeOf c Is Button OrElse TypeOf c Is TextBox OrElse TypeOf c Is ComboBox)).
            Select(Function(c) c.Name).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray()
    End Function

    Private Function Ctl(name As String) As Control
        Return form.Controls(name)
    End Function

    Private Sub Click(name As String)
        DirectCast(Ctl(name), Button).PerformClick()
    End Sub

    Private Sub GetDeviceInfo(boards As String)
        ' Set before the form is constructed, so the board list is in place before Form1 exists or
        ' asks for it.
        Environment.SetEnvironmentVariable("AW_BOARDS", boards)
        form = New Form1()
        ' The form must be shown, because Button.PerformClick does nothing on a button that cannot
        ' be selected.
        form.Show()
        Click("btnGetDeviceInfo")
    End Sub

    ' Selects a board the way a user does, which raises SelectionChangeCommitted.
    Private Sub Choose(index As Integer)
        Dim cbx = DirectCast(Ctl("cbxBoardNo"), ComboBox)
        cbx.SelectedIndex = index
        ' Setting SelectedIndex raises only SelectedIndexChanged. SelectionChangeCommitted is
        ' raised by a protected method, so it is invoked through reflection.
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cbx, {EventArgs.Empty})
    End Sub

    Private Function Echo() As String()
        ' The order is address, data and return value. For example, {"001A","05","0"} is address
        ' 1a padded to four hex digits, data 5 padded to two, and a return value of 0.
        Return {Ctl("tbxAddress").Text, Ctl("tbxData").Text, Ctl("tbxRtnv").Text}
    End Function

    <Fact>
    Public Sub StartEnablesOnlyGetDeviceInfoAndExit_ExitEndsTheProgramAndSavesMySettings()
        Dim enabled As String() = Nothing
        Dim saved = False
        ' WinForms needs an STA thread, and Main blocks in its message loop until Form1 closes, so
        ' the program runs on its own thread.
        Dim program As New Thread(
            Sub()
                ' My.Settings is Friend, so its Default instance is reached through reflection.
                ' SettingsSaving fires when SaveMySettingsOnExit saves at shutdown.
                Dim settings = DirectCast(GetType(Form1).Assembly.GetType("smplVb.My.MySettings").GetProperty("Default").GetValue(Nothing), ApplicationSettingsBase)
                AddHandler settings.SettingsSaving, Sub(s, e) saved = True
                Dim onIdle As EventHandler = Nothing
                ' Idle fires repeatedly. The handler waits until Form1 is visible, then removes
                ' itself so it acts only once, records the enabled inputs and clicks Exit.
                onIdle = Sub(s, e)
                             Dim main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault()
                             If main Is Nothing OrElse Not main.Visible Then Return
                             RemoveHandler Application.Idle, onIdle
                             enabled = EnabledInputs(main)
                             DirectCast(main.Controls("btnExit"), Button).PerformClick()
                         End Sub
                AddHandler Application.Idle, onIdle
                GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
            End Sub)
        program.SetApartmentState(ApartmentState.STA)
        program.Start()
        ' The 60-second timeout makes a hung message loop fail the test instead of blocking it.
        Assert.True(program.Join(60000))
        Assert.Equal({"btnExit", "btnGetDeviceInfo"}, enabled)
        Assert.True(saved)
    End Sub

    <Fact>
    Public Sub GetDeviceInfoListsTheAp48BoardsByHexNumberAndEnablesTheIoControls()
        ' By the asserts, the type 30 board is not listed and the ids appear in lower-case hex.
        ' The first board's last field, FF, gives the range 0x0000-0x00FF.
        GetDeviceInfo("0:20:FF,A:21:1FFFF,5:30:FF")
        Assert.Equal({"0", "a"}, DirectCast(Ctl("cbxBoardNo"), ComboBox).Items.Cast(Of String)())
        Assert.Equal({"btnExit", "btnReadByte", "btnReadWord", "btnWriteByte", "btnWriteWord", "cbxBoardNo", "tbxAddress", "tbxData", "tbxRtnv"}, EnabledInputs(form))
        Assert.Equal("AP48-01", Ctl("lblBoardName").Text)
        Assert.Equal("0x0000-0x00FF", Ctl("lblAdrRange").Text)
    End Sub

    ' No boards, a driver error (AW_BOARDS not a list), and boards of other types only.
    <Theory>
    <InlineData("")>
    <InlineData("0:20")>
    <InlineData("5:30:FF")>
    Public Sub GetDeviceInfoWithoutAnAp48BoardLeavesEverythingDisabled(boards As String)
        GetDeviceInfo(boards)
        Assert.Equal({"btnExit", "btnGetDeviceInfo"}, EnabledInputs(form))
        Assert.Empty(DirectCast(Ctl("cbxBoardNo"), ComboBox).Items)
    End Sub

    <Fact>
    Public Sub ChoosingABoardShowsItsNameAndAddressRange()
        GetDeviceInfo("0:20:FF,A:21:1FFFF")
        Choose(1)
        Assert.Equal("AP48-02", Ctl("lblBoardName").Text)
        Assert.Equal("0x0000-0x1FFFF", Ctl("lblAdrRange").Text)
    End Sub

    <Fact>
    Public Sub WriteByteThenReadByteGivesTheByteBackOnTheChosenBoard()
        GetDeviceInfo("0:20:FF,A:21:1FFFF")
        Choose(1)
        ' Hex is typed without a prefix in either case and echoed back upper-case and zero-padded.
        Ctl("tbxAddress").Text = "1a"
        Ctl("tbxData").Text = "5"
        Click("btnWriteByte")
        Assert.Equal({"001A", "05", "0"}, Echo())
        Ctl("tbxData").Text = ""
        Click("btnReadByte")
        Assert.Equal({"001A", "05", "0"}, Echo())
        ' Board 0 reads 00 at the same address, so the write affected only board 1.
        Choose(0)
        Click("btnReadByte")
        Assert.Equal({"001A", "00", "0"}, Echo())
    End Sub

    <Fact>
    Public Sub WriteWordThenReadWordGivesTheWordBack()
        GetDeviceInfo("0:20:FF")
        Ctl("tbxAddress").Text = "FE"
        Ctl("tbxData").Text = "beef"
        Click("btnWriteWord")
        Assert.Equal({"00FE", "BEEF", "0"}, Echo())
        Ctl("tbxData").Text = ""
        Click("btnReadWord")
        Assert.Equal({"00FE", "BEEF", "0"}, Echo())
    End Sub

    <Fact>
    Public Sub NonHexOrTooLargeInputSendsZeroAndAnAddressPastMemSizeShowsTheDriversError()
        GetDeviceInfo("0:20:FF")
        ' "0x10" and "zz" are both rejected as hex and sent as zero.
        Ctl("tbxAddress").Text = "0x10"
        Ctl("tbxData").Text = "zz"
        Click("btnWriteByte")
        Assert.Equal({"0000", "00", "0"}, Echo())
        Ctl("tbxData").Text = ""
        Click("btnWriteWord")
        Assert.Equal({"0000", "0000", "0"}, Echo())
        ' 1FF is too large for a byte and 12345 too large for a word, so each is sent as zero
        ' rather than truncated.
        Ctl("tbxData").Text = "1FF"
        Click("btnWriteByte")
        Assert.Equal({"0000", "00", "0"}, Echo())
        Ctl("tbxData").Text = "12345"
        Click("btnWriteWord")
        Assert.Equal({"0000", "0000", "0"}, Echo())
        ' 100 lies past board 0's FF limit, so the driver's -1 appears in the return box.
        Ctl("tbxAddress").Text = "100"
        Click("btnReadByte")
        Assert.Equal("-1", Ctl("tbxRtnv").Text)
    End Sub
End Class
