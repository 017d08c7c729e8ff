<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The dialog's jobs, through its own handlers, as a user or the calling program meets them.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' The constructor empties this folder, so no position or list saved by an earlier test is
    ''' remembered.
    ''' </summary>
    Private ReadOnly mstrSettingPath As String = basFile.pGetPath2GalratecAppSettingExeRoute()
    ''' <summary>
    ''' A fresh folder per test; its name holds spaces, so passing it to Explorer needs quoting.
    ''' </summary>
    Private ReadOnly mstrTemplatePath As String = IO.Path.Combine(IO.Path.GetTempPath(), "velbeRex tests " & Guid.NewGuid().ToString("N"))

    ''' <summary>Answers each modal dialog; one that a test does not expect is cancelled, so it cannot hang the run.</summary>
    Private mactAnswer As Action(Of Form) = Sub(dlg) dlg.DialogResult = DialogResult.Cancel
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, and a modal dialog's own message loop keeps
    ''' dispatching it, so it can answer a dialog that blocks the test.
    ''' </summary>
    Private ReadOnly mobjTimer As New Timer With {.Interval = 100}

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this is per-test setup.
    ''' </summary>
    Sub New()
        AddHandler mobjTimer.Tick, Sub()
                                       ' Only the modal form, the dialog being shown, is answered;
                                       ' the tested form is shown modeless.
                                       Dim dlg As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                                       If dlg IsNot Nothing Then mactAnswer(dlg)
                                   End Sub
        mobjTimer.Start()
        For Each strFile As String In IO.Directory.GetFiles(mstrSettingPath)
            IO.File.Delete(strFile)
        Next
        IO.Directory.CreateDirectory(mstrTemplatePath)
        ' These module fields outlive a test; 0 is the value tests read as nothing handed back.
        basBenryP.pstrFileName = ""
        basBenryP.pbolReturnMode = 0
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mobjTimer.Dispose()
        ' Copied to a list first, because disposing a form removes it from OpenForms.
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            frm.Dispose()
        Next
        IO.Directory.Delete(mstrTemplatePath, True)
    End Sub

    Private Function OpenForm() As frmLoadFormat
        Dim frm As New frmLoadFormat()
        frm.Show()
        ' Handles the messages queued by showing, so the form is up before the test acts on it.
        Application.DoEvents()
        Return frm
    End Function

    Private Function NewTemplate(strName As String) As String
        Dim strPathFile As String = IO.Path.Combine(mstrTemplatePath, strName)
        ' Empty content, because only the file's name and existence matter.
        IO.File.WriteAllText(strPathFile, "")
        Return strPathFile
    End Function

    ''' <summary>The entry that 書式ファイルの追加 makes for a file.</summary>
    Private Function AddedEntry(strPathFile As String) As String
        ' For "/t/a.pptx" this gives "a.pptx", 100 spaces, a tab, then "/t/a.pptx", so the list
        ' shows the name and the path sits past the tab.
        Return IO.Path.GetFileName(strPathFile) & Space(100) & vbTab & strPathFile
    End Function

    Private Shared Function MessageText(dlg As Form) As String
        ' Reads the message text from a private field of the message box form, which offers no
        ' public access to it.
        Return CStr(dlg.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dlg))
    End Function

    ''' <summary>Types the path into the file dialog and presses its Open button.</summary>
    Private Shared Sub ChooseFile(dlg As Form, strPathFile As String)
        ' The file-name box is the plain ComboBox in DropDown style; the file-type box is a
        ' DropDownList.
        dlg.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = strPathFile
        dlg.AcceptButton.PerformClick()
    End Sub

    Private Sub Drop(frm As frmLoadFormat, ParamArray astrPathFile() As String)
        DropData(frm, New DataObject(DataFormats.FileDrop, astrPathFile))
    End Sub

    Private Sub DropData(frm As frmLoadFormat, objData As DataObject)
        Dim objArgs As New DragEventArgs(objData, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' The handler is private, so it is invoked directly with the list as sender, as a real
        ' drop would send it.
        GetType(frmLoadFormat).GetMethod("lstFile_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm.lstFile, objArgs})
    End Sub

    <Fact>
    Sub Open_ShowsTheRememberedListSorted()
        ' The blank line ends the list, so after.pptx, written after it, must not appear.
        Dim astrLine() As String = {AddedEntry("/t/zeta.pptx"), AddedEntry("/t/書式.ppt"), AddedEntry("/t/alpha.potx"), "", AddedEntry("/t/after.pptx")}
        ' Written in Shift-JIS so the Japanese name reads back as written.
        IO.File.WriteAllLines(IO.Path.Combine(mstrSettingPath, "frmLoadFormat_Files.ini"), astrLine, Text.Encoding.GetEncoding("Shift-JIS"))
        Dim frm = OpenForm()
        ' Sorted as text: alpha, zeta, then the Japanese name.
        Assert.Equal({astrLine(2), astrLine(0), astrLine(1)}, frm.lstFile.Items.Cast(Of String))
    End Sub

    <Fact>
    Sub AddTemplate_AddsTheChosenFileAndSelectsIt()
        Dim strPathFile As String = NewTemplate("a.pptx")
        Dim frm = OpenForm()
        Dim strFilter As String = Nothing
        mactAnswer = Sub(dlg)
                         ' The file-type box shows the filter's label, which is the extension
                         ' list.
                         strFilter = dlg.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList).Text
                         ChooseFile(dlg, strPathFile)
                     End Sub
        frm.cmdFileAdd.PerformClick()
        Assert.Equal("pptx,ppt,potx", strFilter)
        Assert.Equal({AddedEntry(strPathFile)}, frm.lstFile.Items.Cast(Of String))
        Assert.Equal(0, frm.lstFile.SelectedIndex)
        ' Loading hands back the part after the tab, which is the full path.
        frm.cmdLoadNew.PerformClick()
        Assert.Equal(strPathFile, basBenryP.pstrFileName)
    End Sub

    <Fact>
    Sub AddTemplate_CancelOrTheSameFileAddsNothing()
        Dim frm = OpenForm()
        frm.cmdFileAdd.PerformClick() ' cancelled, as an unexpected dialog is
        Assert.Equal(0, frm.lstFile.Items.Count)
        Dim strPathFile As String = NewTemplate("a.pptx")
        ' Put in directly, so choosing the same file must find an equal entry.
        frm.lstFile.Items.Add(AddedEntry(strPathFile))
        mactAnswer = Sub(dlg) ChooseFile(dlg, strPathFile)
        frm.cmdFileAdd.PerformClick()
        Assert.Equal(1, frm.lstFile.Items.Count)
    End Sub

    <Fact>
    Sub Drop_AddsOneTemplateFile()
        ' An upper-case extension is still accepted.
        Dim strPathFile As String = NewTemplate("b.POTX")
        Dim frm = OpenForm()
        Drop(frm, strPathFile)
        ' A dropped entry puts the tab before the padding, unlike an entry from the file dialog.
        Assert.Equal({"b.POTX" & vbTab & Space(100) & strPathFile}, frm.lstFile.Items.Cast(Of String))
        Assert.Equal(0, frm.lstFile.SelectedIndex)
    End Sub

    <Fact>
    Sub Drop_RefusesSeveralFilesAFolderOrAnotherExtension()
        Dim frm = OpenForm()
        Dim cases = {({NewTemplate("a.pptx"), NewTemplate("b.pptx")}, "複数は設定できません."),
                     ({mstrTemplatePath}, "フォルダは追加できません."),
                     ({NewTemplate("c.txt")}, "拡張子 pptx 以外は追加できません.")}
        Dim strText As String = Nothing
        mactAnswer = Sub(dlg)
                         strText = MessageText(dlg)
                         ' Each refusal shows one message box, which is answered OK after its text
                         ' is taken.
                         dlg.DialogResult = DialogResult.OK
                     End Sub
        For Each c In cases
            strText = Nothing
            Drop(frm, c.Item1)
            Assert.Equal(c.Item2, strText)
            Assert.Equal(0, frm.lstFile.Items.Count)
        Next
        ' Dropped text holds no file names: nothing is asked or added.
        strText = Nothing
        ' Data without a file list.
        DropData(frm, New DataObject(DataFormats.Text, "a.pptx"))
        Assert.Null(strText)
        Assert.Equal(0, frm.lstFile.Items.Count)
    End Sub

    <Fact>
    Sub Select_ShowsTheFolderInTheToolTip()
        Dim frm = OpenForm()
        ' The tooltip is the folder of the part after the tab, trimmed; an entry without a tab
        ' gives its own trimmed text.
        Dim cases = {(AddedEntry("/t/a b/a.pptx"), "/t/a b"), ("b.pptx" & vbTab & Space(100) & "/u/b.pptx", "/u"), ("  c.pptx  ", "c.pptx")}
        For Each c In cases
            frm.lstFile.Items.Add(c.Item1)
            frm.lstFile.SelectedItem = c.Item1
            Assert.Equal(c.Item2, frm.objToolTip.GetToolTip(frm.lstFile))
        Next
    End Sub

    <Fact>
    Sub LoadNew_HandsTheFileToTheCallerAndCloses()
        Dim frm = OpenForm()
        frm.lstFile.Items.AddRange({AddedEntry("/t/a.pptx"), "b.pptx" & vbTab & Space(100) & "/t/b.pptx"})
        ' The second entry's part after the tab is what the caller receives.
        frm.lstFile.SelectedIndex = 1
        frm.cmdLoadNew.PerformClick()
        Assert.Equal("/t/b.pptx", basBenryP.pstrFileName)
        Assert.Equal(basBenryP.eMode.e1New, basBenryP.pbolReturnMode)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Sub EditFormat_FromTheMenuHandsTheFileToTheCallerAndCloses()
        Dim frm = OpenForm()
        frm.lstFile.Items.Add(AddedEntry("/t/a.pptx"))
        frm.lstFile.SelectedIndex = 0
        frm.mnuEditFormat.PerformClick()
        Assert.Equal("/t/a.pptx", basBenryP.pstrFileName)
        Assert.Equal(basBenryP.eMode.e2Edit, basBenryP.pbolReturnMode)
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Sub WithoutSelection_TheListButtonsDoNothing()
        Dim frm = OpenForm()
        ' These are the four actions that need a selected entry.
        Dim actClick() As Action = {AddressOf frm.cmdLoadNew.PerformClick, AddressOf frm.mnuEditFormat.PerformClick,
                                    AddressOf frm.cmdDelSelectOn.PerformClick, AddressOf frm.mnuFolderOpen.PerformClick}
        ' Run once on an empty list and once with an entry present but not selected.
        For Each bolEmpty As Boolean In {True, False}
            If Not bolEmpty Then frm.lstFile.Items.Add(AddedEntry("/t/a.pptx"))
            For Each act As Action In actClick
                act()
            Next
        Next
        Assert.Equal(1, frm.lstFile.Items.Count)
        ' 0 means no mode was handed back.
        Assert.Equal(0, CInt(basBenryP.pbolReturnMode))
        Assert.False(frm.IsDisposed)
    End Sub

    <Fact>
    Sub Delete_AsksAndRemovesOnYesOnly()
        Dim frm = OpenForm()
        frm.lstFile.Items.Add(AddedEntry("/t/a.pptx"))
        Dim strText As String = Nothing
        Dim objAnswer As DialogResult
        ' Reads objAnswer when the dialog appears, so the For Each below, which reuses this
        ' variable, sets each round's answer.
        mactAnswer = Sub(dlg)
                         strText = MessageText(dlg)
                         dlg.DialogResult = objAnswer
                     End Sub
        For Each objAnswer In {DialogResult.No, DialogResult.Yes}
            frm.lstFile.SelectedIndex = 0
            strText = Nothing
            frm.cmdDelSelectOn.PerformClick()
            Assert.Equal("選択を削除します.", strText)
            ' No keeps the entry, and Yes removes it.
            Assert.Equal(If(objAnswer = DialogResult.No, 1, 0), frm.lstFile.Items.Count)
        Next
    End Sub

    <Fact>
    Sub FolderOpen_StartsExplorerWithTheWholeFolder()
        Dim strLog As String = IO.Path.Combine(mstrTemplatePath, "explorer.log")
        ' The file named by EXPLORER_LOG is expected to receive the arguments Explorer was started
        ' with.
        Environment.SetEnvironmentVariable("EXPLORER_LOG", strLog)
        Dim frm = OpenForm()
        frm.lstFile.Items.Add(AddedEntry(NewTemplate("a.pptx")))
        frm.lstFile.SelectedIndex = 0
        frm.mnuFolderOpen.PerformClick()
        Dim objWatch As Stopwatch = Stopwatch.StartNew()
        ' Process.Start returns before the started process writes, so this polls for up to 10
        ' seconds.
        Do Until IO.File.Exists(strLog) OrElse objWatch.ElapsedMilliseconds > 10000
            Threading.Thread.Sleep(50)
        Loop
        ' Gives the writer time to finish the file before it is read.
        Threading.Thread.Sleep(200)
        ' One line holding the whole folder path, spaces included.
        Assert.Equal({mstrTemplatePath}, IO.File.ReadAllLines(strLog))
    End Sub

    <Fact>
    Sub Close_KeepsPositionAndListForTheNextOpening()
        Dim frm = OpenForm()
        frm.Location = New Drawing.Point(123, 77)
        frm.lstFile.Items.AddRange({AddedEntry("/t/b.pptx"), AddedEntry("/t/a.pptx")})
        ' Closing saves the position and the list to the settings folder.
        frm.cmdClose.PerformClick()
        frm = OpenForm()
        Assert.Equal(New Drawing.Point(123, 77), frm.Location)
        ' The list comes back sorted.
        Assert.Equal({AddedEntry("/t/a.pptx"), AddedEntry("/t/b.pptx")}, frm.lstFile.Items.Cast(Of String))
    End Sub

End Class
