Module basComm

    ''' <summary>
    ''' 設定の読込・保存の指定
    ''' </summary>
    Public Enum eGetSave
        eGet
        eSave
    End Enum

    ''' <summary>
    ''' 処理結果
    ''' </summary>
    Public Enum eRetCode
        ok
        failed
    End Enum

End Module
