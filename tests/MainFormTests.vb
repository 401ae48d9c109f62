Imports System.Globalization
Imports System.Reflection

''' <summary>
''' The jobs of the site manager, through MainForm as the program opens it. xunit.runner.json keeps
''' every test on one thread, as the program has one: My.Settings is saved by that thread's
''' My.Application.
''' </summary>
Public Class MainFormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own copy of the sample
    ''' file in a fresh random temp folder and can write to it or back it up without touching the
    ''' original beside the test assembly.
    ''' </summary>
    Private ReadOnly xmlFile As String = CopySample()
    Private form As MainForm

    ''' <summary>
    ''' File.Copy throws if the folder has no OnlineVideoSites.xml, so a missing sample fails every
    ''' test as it is constructed.
    ''' </summary>
    Private Shared Function CopySample() As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Dim copy = Path.Combine(folder, "OnlineVideoSites.xml")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OnlineVideoSites.xml"), copy)
        Return copy
    End Function

    ''' <summary>
    ''' Save and Cancel have already closed the form in some tests, so Dispose may run on a disposed
    ''' form. The recursive delete also removes the "-backup" file that opening writes beside the
    ''' copy.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then form.Dispose()
        Directory.Delete(Path.GetDirectoryName(xmlFile), True)
    End Sub

    ''' <summary>
    ''' The setting is written before the form is built because the tests rely on MainForm reading
    ''' My.Settings.xmlFileName when it is shown.
    ''' </summary>
    Private Sub Open(Optional fileName As String = Nothing)
        My.Settings.xmlFileName = If(fileName, xmlFile)
        form = New MainForm
        form.Show()
    End Sub

    ''' <summary>Answers the next modal dialog from a timer: types fileName, if given, into its
    ''' focused box and clicks the button that reads buttonText.</summary>
    Private Shared Sub Answer(buttonText As String, Optional fileName As String = Nothing)
        ' The timer has to be armed before the code that opens the dialog, because ShowDialog
        ' blocks the test thread. Its modal loop still dispatches Tick, which polls until a modal
        ' form appears and then disposes the timer, so it answers only one dialog. First throws if
        ' no control is focused or no control reads buttonText.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                   If dialog Is Nothing Then Exit Sub
                                   timer.Dispose()
                                   Dim controls = dialog.Controls.Cast(Of Control)
                                   If fileName IsNot Nothing Then controls.First(Function(c) c.Focused).Text = fileName
                                   CType(controls.First(Function(c) c.Text = buttonText), Button).PerformClick()
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Raises a control's event as the user's action does, through its On... method.</summary>
    Private Shared Sub Raise(control As Control, method As String, e As EventArgs)
        ' This finds the protected On... method by name with reflection, so the full event path
        ' runs, including every handler MainForm has attached.
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub

    ''' <summary>
    ''' Only the rows that the current filters leave in lvSites are returned, in list order.
    ''' </summary>
    Private Function Items() As ListViewItem()
        Return form.lvSites.Items.Cast(Of ListViewItem).ToArray()
    End Function

    Private Function Names() As String()
        Return Items().Select(Function(i) i.Text).ToArray()
    End Function

    Private Function Item(name As String) As ListViewItem
        Return Items().First(Function(i) i.Text = name)
    End Function

    ''' <summary>
    ''' Each row's Tag holds its site element, so this reads the in-memory XML. SavedEnabled instead
    ''' reloads the file from disk to show what was actually written.
    ''' </summary>
    Private Function Enabled() As String()
        Return Items().Select(Function(i) CType(i.Tag, XElement).@enabled).ToArray()
    End Function

    Private Function SavedEnabled(name As String) As String
        Return XDocument.Load(xmlFile).Descendants("Site").First(Function(s) s.@name = name).@enabled
    End Function

    <Fact>
    Public Sub StartOpensMainFormAndSavesSettingsOnExit()
        ' The program's real entry point is run here. Main blocks until its last form closes, so
        ' the timer closes the first open form. Afterwards, a new MySettings instance reads the
        ' stored value, which proves the setting was saved on exit.
        My.Settings.xmlFileName = xmlFile
        Dim opened As Form = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   opened = My.Application.OpenForms(0)
                                   opened.Close()
                               End Sub
        timer.Start()
        My.MyApplication.Main(New String() {})
        Assert.IsType(Of MainForm)(opened)
        Assert.Equal(xmlFile, New My.MySettings().xmlFileName)
    End Sub

    <Fact>
    Public Sub OpenLoadsTheFileAndCopiesItToABackup()
        Open()
        ' The sample holds five sites, and opening it leaves a "-backup" file with identical text.
        Assert.Equal(5, Items().Length)
        Assert.Equal(File.ReadAllText(xmlFile), File.ReadAllText(xmlFile & "-backup"))
    End Sub

    <Fact>
    Public Sub OpenAsksWhileTheFileIsMissingAndCancelCloses()
        ' Answer is queued before Open because the prompt for the missing file blocks inside Show.
        Answer("Cancel")
        Open(xmlFile & ".missing")
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChosenFileIsKeptAndOpenedWithoutAsking()
        Answer("Open", xmlFile)
        Open(xmlFile & ".missing")
        ' No answer is queued for the second form, so it would hang if it prompted again. Passing
        ' shows that it opened the saved path directly.
        Assert.Equal(xmlFile, My.Settings.xmlFileName)
        form.Dispose()
        form = New MainForm
        form.Show()
        Assert.Equal(5, Items().Length)
    End Sub

    <Fact>
    Public Sub ListShowsEachSiteUnderItsLanguage()
        Open()
        Dim cooking = Item("Cooking Channel")
        Assert.True(cooking.Font.Bold)
        Assert.Equal("Recipes and kitchen tips.", cooking.SubItems(1).Text)
        Assert.False(cooking.Checked)
        ' A group's header is the display name of the site's language code, and World Music falls
        ' under "Global".
        Assert.Equal(New CultureInfo("en").DisplayName, cooking.Group.Header)
        Assert.Same(cooking.Group, Item("Science Clips").Group)
        Assert.Equal("Global", Item("World Music").Group.Header)
    End Sub

    <Fact>
    Public Sub TextFilterMatchesNameOrDescriptionIgnoringCase()
        Open()
        form.tbFilter.Text = "SCIENCE"
        Assert.Equal({"Science Clips"}, Names())
        form.tbFilter.Text = "kitchen"
        Assert.Equal({"Cooking Channel"}, Names())
        form.tbFilter.Text = ""
        Assert.Equal(5, Items().Length)
    End Sub

    <Fact>
    Public Sub LanguageComboListsAllAndEachLanguageOfTheFile()
        Open()
        Assert.Equal("<All>", form.cbLang.Text)
        ' The five entries are "<All>" plus one entry for each of the file's four languages.
        Assert.Equal(5, form.cbLang.Items.Count)
        form.cbLang.SelectedIndex = form.cbLang.FindStringExact(New CultureInfo("de").DisplayName)
        Assert.Equal({"Nachrichten"}, Names())
    End Sub

    <Fact>
    Public Sub EnabledFilterCyclesAllDisabledEnabled()
        Open()
        ' Each click advances the filter: disabled only, then enabled only, then all. Cooking
        ' Channel and Cinema are the two sites that start disabled.
        Raise(form.cbSelectedFilter, "OnClick", EventArgs.Empty)
        Assert.Equal({"Cooking Channel", "Cinema"}, Names())
        Raise(form.cbSelectedFilter, "OnClick", EventArgs.Empty)
        Assert.Equal({"World Music", "Nachrichten", "Science Clips"}, Names())
        Raise(form.cbSelectedFilter, "OnClick", EventArgs.Empty)
        Assert.Equal(5, Items().Length)
    End Sub

    <Fact>
    Public Sub TickingARowWritesEnabledIntoTheXml()
        Open()
        Item("Cooking Channel").Checked = True
        Item("Science Clips").Checked = False
        ' In list order the sites start as true, true, true, false, false. Ticking Cooking Channel
        ' (fourth) and unticking Science Clips (third) gives the expected order.
        Assert.Equal({"true", "true", "false", "true", "false"}, Enabled())
    End Sub

    <Fact>
    Public Sub EnableButtonsInvertTickAndClearEveryListedRow()
        Open()
        form.btnSelInv.PerformClick()
        ' Inverting true, true, true, false, false gives false, false, false, true, true.
        Assert.Equal({"false", "false", "false", "true", "true"}, Enabled())
        form.btnSelAll.PerformClick()
        Assert.All(Enabled(), Sub(e) Assert.Equal("true", e))
        form.btnSelNon.PerformClick()
        Assert.All(Enabled(), Sub(e) Assert.Equal("false", e))
    End Sub

    <Fact>
    Public Sub EnableButtonsAreDisabledWhileNothingIsListed()
        Open()
        form.tbFilter.Text = "no such site"
        ' A filter that matches nothing leaves no rows, and all three buttons turn off until rows
        ' are listed again.
        Assert.False(form.btnSelAll.Enabled OrElse form.btnSelInv.Enabled OrElse form.btnSelNon.Enabled)
        form.tbFilter.Text = ""
        Assert.True(form.btnSelAll.Enabled AndAlso form.btnSelInv.Enabled AndAlso form.btnSelNon.Enabled)
    End Sub

    <Fact>
    Public Sub RenameSetsTheNameAndAnEmptyOrCancelledEditKeepsIt()
        Open()
        Dim cinema = Item("Cinema")
        ' A LabelEditEventArgs built without a label carries Nothing, which is how a cancelled
        ' edit arrives. Neither the empty edit nor the cancelled one overwrites "Kino".
        Raise(form.lvSites, "OnAfterLabelEdit", New LabelEditEventArgs(cinema.Index, "Kino"))
        Raise(form.lvSites, "OnAfterLabelEdit", New LabelEditEventArgs(cinema.Index, ""))
        Raise(form.lvSites, "OnAfterLabelEdit", New LabelEditEventArgs(cinema.Index))
        Assert.Equal("Kino", CType(cinema.Tag, XElement).@name)
    End Sub

    <Fact>
    Public Sub SaveWritesTheFileAndCloses()
        Open()
        Item("Cinema").Checked = True
        ' Cinema starts disabled in the sample, so "true" in the file proves that Save wrote the
        ' change before closing.
        form.btnSave.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Equal("true", SavedEnabled("Cinema"))
    End Sub

    <Fact>
    Public Sub CancelClosesWithoutWriting()
        Open()
        Item("Cinema").Checked = True
        form.btnCancel.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.Equal("false", SavedEnabled("Cinema"))
    End Sub

    <Fact>
    Public Sub RevertKeepsTheChangesOnNoAndReloadsOnYes()
        Open()
        Item("Cinema").Checked = True
        ' Each answer is queued before its click because the revert question is modal. "No" keeps
        ' the tick, while "Yes" reloads the file and restores both the checkbox and the XML
        ' attribute.
        Answer("No")
        form.btnRevert.PerformClick()
        Assert.True(Item("Cinema").Checked)
        Answer("Yes")
        form.btnRevert.PerformClick()
        Assert.False(Item("Cinema").Checked)
        Assert.Equal("false", CType(Item("Cinema").Tag, XElement).@enabled)
    End Sub

End Class
