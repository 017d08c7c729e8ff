' Keeps a user-maintained list of PowerPoint template files (pptx, ppt, potx) and lets the user
' pick one to open as new or to edit. Each list entry holds the file name, a run of spaces and the
' full path, with a tab between parts, and GetSelectFileFull recovers the path from that text. The
' list is loaded from an ini file when the form loads and written back in FormClosing, so
' additions and deletions persist through the close. The Load New and Edit buttons hand the chosen
' path and mode back through the basBenryP fields and then close the form.
Option Explicit On

Imports System.IO

Public Class frmLoadFormat
    ''' <summary>
    ''' Set true on the first Shown event and never reset.
    ''' </summary>
    Dim mbolShown As Boolean = False
    Dim mbolEvents As Boolean = False
    ''' <summary>
    ''' Padding placed between the file name and the full path in each list entry; the Trim in
    ''' GetSelectFileFull strips it again.
    ''' </summary>
    Dim mSPACE100 As String = Space(100)

    ''' <summary>
    ''' Saves the form settings first, then rewrites the ini file from the current list contents.
    ''' </summary>
    Private Sub frmLoadFormat_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave, Me, True, False, True, False, False, False, False, False)
        GetSaveSettingFiles(basComm.eGetSave.eSave)
    End Sub

    ''' <summary>
    ''' The list is rebuilt from the ini file each time the form loads, and drops are enabled on
    ''' both the form and the list.
    ''' </summary>
    Private Sub frmLoadFormat_Load(sender As Object, e As EventArgs) Handles Me.Load
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me, False, False, True, False, False, False, False, False)
        GetSaveSettingFiles(basComm.eGetSave.eGet)
        Me.AllowDrop = True
        lstFile.AllowDrop = True
        lblMessage.Visible = False
    End Sub

    Private Sub frmLoadFormat_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Me.mbolShown = False Then
            Me.mbolShown = True
        End If
    End Sub

    ''' <summary>
    ''' Requires a non-empty list with a selected row; otherwise nothing happens and the form stays
    ''' open.
    ''' </summary>
    Private Sub cmdLoadNew_Click(sender As Object, e As EventArgs) Handles cmdLoadNew.Click
        If lstFile.Items.Count = 0 Then
            Return
        End If
        If lstFile.SelectedIndex = -1 Then Return
        ' The result is passed back through module-level fields rather than a return value, so
        ' both fields are set before Close.
        basBenryP.pstrFileName = GetSelectFileFull(lstFile.Text)
        basBenryP.pbolReturnMode = basBenryP.eMode.e1New
        Me.Close()
    End Sub

    Private Sub cmdEditFormat_Click(sender As Object, e As EventArgs) Handles cmdEditFormat.Click
        If lstFile.Items.Count = 0 Then
            Return
        End If
        If lstFile.SelectedIndex = -1 Then Return
        basBenryP.pstrFileName = GetSelectFileFull(lstFile.Text)
        basBenryP.pbolReturnMode = basBenryP.eMode.e2Edit
        Me.Close()
    End Sub

    ''' <summary>
    ''' Asks for confirmation and removes only the list row; the file on disk is untouched, and the
    ''' removal reaches the ini file when the form closes.
    ''' </summary>
    Private Sub cmdDelSelectOn_Click(sender As Object, e As EventArgs) Handles cmdDelSelectOn.Click
        If lstFile.Items.Count = 0 Then
            Return
        End If
        If lstFile.SelectedIndex = -1 Then Return
        Dim strmsg As String = "選択を削除します."
        Dim iRet As DialogResult = DialogResult.No
        Try
            iRet = MessageBox.Show(Me, strmsg, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If iRet = DialogResult.No Then Return
            ' Any exception here is swallowed, leaving the list as it was.
            lstFile.Items.RemoveAt(lstFile.SelectedIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdFileAdd_Click(sender As Object, e As EventArgs) Handles cmdFileAdd.Click
        ' An empty string from the dialog means nothing was chosen.
        Dim strPathFile As String = basFileForm.pOpenFileDialog("", "pptx,ppt,potx", "")
        If strPathFile.Length = 0 Then Return
        ' The entry layout here is name, spaces, tab, path. For example, "a.pptx" + 100 spaces +
        ' Tab + "D:\t\a.pptx" splits at the tab, and trimming part 1 gives "D:\t\a.pptx".
        Dim s As String = basFile.pGetFilePathName2FileNameNet(strPathFile) & mSPACE100 & ControlChars.Tab & strPathFile
        basCommForm.pAddListBoxItem(s, lstFile, True, False, True, False, False, False, True)
    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub mnuLoadNew_Click(sender As Object, e As EventArgs) Handles mnuLoadNew.Click
        Call cmdLoadNew_Click(sender, e)
    End Sub

    Private Sub mnuEditFormat_Click(sender As Object, e As EventArgs) Handles mnuEditFormat.Click
        Call cmdEditFormat_Click(sender, e)
    End Sub


    Private Sub mnuFolderOpen_Click(sender As Object, e As EventArgs) Handles mnuFolderOpen.Click
        If lstFile.Items.Count = 0 Then
            Return
        End If
        If lstFile.SelectedIndex = -1 Then Return
        Dim strPathFile As String = GetSelectFileFull(lstFile.Text)
        ' Reduces the full path to its folder, so Explorer opens the folder that contains the
        ' file.
        strPathFile = basFile.pGetFilePathName2PathNameNet(strPathFile)
        Call basFile.pOpenExplorer(strPathFile)
    End Sub

    ''' <summary>
    ''' Shows the selected entry's folder as the list tooltip; if the text has no tab, the whole
    ''' trimmed text is used as is.
    ''' </summary>
    Private Sub lstFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstFile.SelectedIndexChanged
        If lstFile.Items.Count = 0 Then
            Return
        End If
        If lstFile.SelectedIndex = -1 Then Return
        Dim strIn As String = lstFile.Text.Trim
        Dim astr() As String = strIn.Split(ControlChars.Tab)
        Dim strPathFile As String = ""
        If astr.Length <= 1 Then
            strPathFile = astr(0).Trim()
        Else
            strPathFile = basFile.pGetFilePathName2PathNameNet(astr(1).Trim())
        End If
        Call objToolTip.SetToolTip(lstFile, strPathFile)
    End Sub
    ''' <summary>
    ''' Adds a file only when exactly one item is dropped, it is not a folder and its extension is
    ''' pptx, ppt or potx; every other case adds nothing.
    ''' </summary>
    Private Sub lstFile_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFile.DragDrop
        Dim errMsg As String = ""
        Dim attr As FileAttributes
        Dim astrTemp() As String
        '=== ドロップされたデータがファイル名の配列であるかを調べる
        astrTemp = e.Data.GetData(DataFormats.FileDrop)
        ' Data that is not a file list gives Nothing and skips straight to refocusing the list.
        If astrTemp Is Nothing Then GoTo RET1
        Dim strTemp As String = ""
        Dim strExtendName As String = ""
        Application.DoEvents()
        If astrTemp.Length > 1 Then
            errMsg = "複数は設定できません."
            GoTo ERR_END
        End If
        ' The directory bit of these attributes decides whether the drop is a folder.
        attr = System.IO.File.GetAttributes(astrTemp(0))
        If (attr And FileAttributes.Directory) = FileAttributes.Directory Then
            errMsg = "フォルダは追加できません."
            GoTo ERR_END
        Else
            '=== ディレクトリでない場合には拡張文字の小文字で調べる.
            strExtendName = basFile.pGetFileName2ExtendNameNet(astrTemp(0))
            Select Case strExtendName
                Case "pptx", "ppt", "potx"
                    ' Here the order is name, tab, spaces, path, for example "a.pptx" + Tab + 100
                    ' spaces + "D:\t\a.pptx". Trimming part 1 removes the leading spaces, so both
                    ' entry layouts yield the same path in GetSelectFileFull.
                    strTemp = basFile.pGetFilePathName2FileNameNet(astrTemp(0)) & ControlChars.Tab & mSPACE100 & astrTemp(0)
                    Call basCommForm.pAddListBoxItem(strTemp, lstFile, True, False, True, False, False, False, True)
                Case Else
                    errMsg = "拡張子 pptx 以外は追加できません."
            End Select
        End If
' The error paths and the success path all arrive here, and a message is shown only when errMsg
' was set.
ERR_END:
        If errMsg.Length > 0 Then
            MessageBox.Show(Me, errMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo RET1
        End If
RET1:
        lstFile.Focus()
        Application.DoEvents()
    End Sub

    Private Sub lstFile_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFile.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub Form_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Returns the trimmed text after the first tab, or the input unchanged when it contains no
    ''' tab.
    ''' </summary>
    Private Function GetSelectFileFull(strIn As String) As String
        Dim retstr As String = strIn
        Dim astr() As String = strIn.Split(ControlChars.Tab)
        Try
            If astr.Length > 1 Then
                retstr = astr(1).Trim
            Else
            End If
        Catch ex As Exception

        End Try
        Return retstr
    End Function
    ''' <summary>
    ''' eGet replaces the list with the lines of &lt;form name&gt;_Files.ini, and eSave writes each
    ''' list entry back as one line, both in Shift-JIS. Returns ok only when the read or write
    ''' finishes without an exception.
    ''' </summary>
    Private Function GetSaveSettingFiles(bolGet As basComm.eGetSave) As basComm.eRetCode
        Dim iRet As basComm.eRetCode = basComm.eRetCode.failed
        Dim strRootPath As String = basFile.pGetPath2GalratecAppSettingExeRoute()
        Dim strPathFile As String
        Dim strRead As String
        Dim ix As Integer = 0
        Dim strRes As String = ""
        strPathFile = basFile.pAdd_PathFile(strRootPath, Me.Name & "_Files.ini")
        If bolGet = basComm.eGetSave.eGet Then
            Call lstFile.Items.Clear()
            ' Sorting is off while lines are added and switched on afterwards, so the list is
            ' sorted once, in both the missing-file and the loaded case.
            lstFile.Sorted = False
            ' A missing file leaves an empty list and returns failed.
            If File.Exists(strPathFile) = False Then
                lstFile.Sorted = True
                Return iRet
            End If
            Dim stmRead As StreamReader
            stmRead = New StreamReader(strPathFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRead = stmRead.ReadLine()
                    If strRead Is Nothing Then Exit Do
                    ' Reading stops at the first empty line, so lines after a blank one are never
                    ' loaded.
                    If strRead.Length = 0 Then Exit Do
                    Call lstFile.Items.Add(strRead)
                Loop Until strRead Is Nothing
                stmRead.Close()
                iRet = basComm.eRetCode.ok
            Catch ex As Exception
                strRes = "GetSaveSettingFolder.Get.で処理エラーがありました."
                strRes &= ControlChars.CrLf & " " & ex.Message
                strRes &= ControlChars.CrLf & "のエラーがありました."
                MessageBox.Show(strRes, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
            lstFile.Sorted = True
        Else
            If File.Exists(strPathFile) Then
                Try
                    System.IO.File.Delete(strPathFile)
                Catch ex As Exception
                End Try
                ' If the old file could not be deleted, nothing is written and failed is returned.
                If System.IO.File.Exists(strPathFile) = True Then Return iRet
            End If
            Dim stmWriter As StreamWriter
            ' The False argument makes the writer overwrite rather than append.
            stmWriter = New StreamWriter(strPathFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                For ix = 0 To Me.lstFile.Items.Count - 1
                    stmWriter.WriteLine(Me.lstFile.Items.Item(ix))
                Next
                stmWriter.Close()
                iRet = basComm.eRetCode.ok
            Catch ex As Exception
                strRes = "GetSaveSettingFolder.Save.で処理エラーがありました."
                strRes &= ControlChars.CrLf & " " & ex.Message
                strRes &= ControlChars.CrLf & "のエラーがありました."
                MessageBox.Show(strRes, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        End If
        Return iRet
    End Function
End Class
