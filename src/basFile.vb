''' <summary>
''' Path helpers over System.IO: the settings folder beside the executable, joining and splitting
''' paths, a file's extension, and opening a folder in Explorer.
''' </summary>
Module basFile

    ''' <summary>
    ''' 設定ファイルのフォルダ（実行フォルダの AppSetting）。無ければ作成する.
    ''' </summary>
    Public Function pGetPath2GalratecAppSettingExeRoute() As String
        Dim strPath As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AppSetting")
        ' This does nothing when the folder exists, so callers can write into it without checking.
        IO.Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    Public Function pAdd_PathFile(strPath As String, strFileName As String) As String
        Return IO.Path.Combine(strPath, strFileName)
    End Function

    ''' <summary>
    ''' ファイルパスからフォルダを返す.
    ''' </summary>
    Public Function pGetFilePathName2PathNameNet(strPathFile As String) As String
        Return IO.Path.GetDirectoryName(strPathFile)
    End Function

    ''' <summary>
    ''' ファイルパスから拡張子付きのファイル名を返す.
    ''' </summary>
    Public Function pGetFilePathName2FileNameNet(strPathFile As String) As String
        Return IO.Path.GetFileName(strPathFile)
    End Function

    ''' <summary>
    ''' 拡張子を小文字で、ドットなしで返す.
    ''' </summary>
    Public Function pGetFileName2ExtendNameNet(strPathFile As String) As String
        ' For "C:\x\b.POTX" this gives "potx", so comparisons need no case handling.
        Return IO.Path.GetExtension(strPathFile).TrimStart("."c).ToLower()
    End Function

    ''' <summary>
    ''' フォルダをエクスプローラで開く.
    ''' </summary>
    Public Sub pOpenExplorer(strPath As String)
        ' The path is quoted so a folder whose name holds spaces reaches Explorer as one argument.
        Process.Start("explorer.exe", """" & strPath & """")
    End Sub

End Module
