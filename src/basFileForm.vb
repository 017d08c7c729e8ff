''' <summary>
''' Wraps the standard open-file dialog for choosing one file.
''' </summary>
Module basFileForm

    ''' <summary>
    ''' ファイル選択ダイアログを開き、選んだファイルのフルパスを返す. キャンセルは "".
    ''' strExtends は "pptx,ppt,potx" のようなカンマ区切りの拡張子.
    ''' </summary>
    Public Function pOpenFileDialog(strInitPath As String, strExtends As String, strFileName As String) As String
        Using dlg As New OpenFileDialog()
            ' For "pptx,ppt,potx" the filter is "pptx,ppt,potx|*.pptx;*.ppt;*.potx": the list
            ' itself is the label, and each entry becomes a pattern.
            dlg.Filter = strExtends & "|*." & strExtends.Replace(",", ";*.")
            If strInitPath.Length > 0 Then dlg.InitialDirectory = strInitPath
            If strFileName.Length > 0 Then dlg.FileName = strFileName
            If dlg.ShowDialog() <> DialogResult.OK Then Return ""
            Return dlg.FileName
        End Using
    End Function

End Module
