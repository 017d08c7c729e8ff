''' <summary>
''' Keeps form state between runs and fills list boxes. pGetSaveFormSetting writes the chosen size
''' and position as key=value lines to a file named after the form in the settings folder. In any
''' mode other than eSave it reads that file back into the form instead. pAddListBoxItem adds an
''' item, optionally skipping an equal one and selecting it.
''' </summary>
Module basCommForm

    ''' <summary>
    ''' フォームの設定を "&lt;フォーム名&gt;.ini" に保存（eSave）、または読み込んで戻す（eGet）.
    ''' bolSize は幅と高さ、bolLocation は位置. 他の指定は使われていない.
    ''' </summary>
    Public Sub pGetSaveFormSetting(bolGet As basComm.eGetSave, frm As Form, bolSize As Boolean, bolOption2 As Boolean,
                                   bolLocation As Boolean, bolOption4 As Boolean, bolOption5 As Boolean,
                                   bolOption6 As Boolean, bolOption7 As Boolean, bolOption8 As Boolean)
        ' The file is named after frm.Name, so each form keeps its own file; getting the folder
        ' also creates it.
        Dim strPathFile As String = basFile.pAdd_PathFile(basFile.pGetPath2GalratecAppSettingExeRoute(), frm.Name & ".ini")
        If bolGet = basComm.eGetSave.eSave Then
            Dim lstLine As New List(Of String)
            If bolSize Then
                lstLine.Add("Width=" & frm.Width)
                lstLine.Add("Height=" & frm.Height)
            End If
            If bolLocation Then
                lstLine.Add("Left=" & frm.Left)
                lstLine.Add("Top=" & frm.Top)
            End If
            ' The whole file is rewritten, so a part not asked for this time is lost from it.
            IO.File.WriteAllLines(strPathFile, lstLine)
            Return
        End If
        If IO.File.Exists(strPathFile) = False Then Return
        Dim dicValue As New Dictionary(Of String, Integer)
        For Each strLine As String In IO.File.ReadAllLines(strPathFile)
            Dim astr() As String = strLine.Split("="c)
            ' A line without '=' or with a non-numeric value throws; a repeated key keeps its last
            ' value.
            dicValue(astr(0)) = CInt(astr(1))
        Next
        If bolSize AndAlso dicValue.ContainsKey("Width") Then
            ' Only Width is checked, because saving always writes Height with it.
            frm.Size = New Size(dicValue("Width"), dicValue("Height"))
        End If
        If bolLocation AndAlso dicValue.ContainsKey("Left") Then
            frm.Location = New Point(dicValue("Left"), dicValue("Top"))
        End If
    End Sub

    ''' <summary>
    ''' リストボックスに項目を追加する. bolSkipSame: 同じ項目があれば追加しない、bolSelect: 追加した項目を選択する.
    ''' 他の指定は使われていない.
    ''' </summary>
    Public Sub pAddListBoxItem(objItem As Object, lst As ListBox, bolSkipSame As Boolean, bolOption2 As Boolean,
                               bolSelect As Boolean, bolOption4 As Boolean, bolOption5 As Boolean,
                               bolOption6 As Boolean, bolOption7 As Boolean)
        If bolSkipSame AndAlso lst.Items.Contains(objItem) Then Return
        lst.Items.Add(objItem)
        If bolSelect Then lst.SelectedItem = objItem
    End Sub

End Module
