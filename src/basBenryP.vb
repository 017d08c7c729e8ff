''' <summary>
''' 書式読み込みダイアログが呼び出し元へ返す値
''' </summary>
Public Module basBenryP

    ''' <summary>
    ''' A field of this type starts at 0, which is neither member, until a mode is set.
    ''' </summary>
    Public Enum eMode
        e1New = 1
        e2Edit = 2
    End Enum

    ''' <summary>選択された書式ファイルのフルパス</summary>
    Public pstrFileName As String = ""
    ''' <summary>新規作成か編集か</summary>
    Public pbolReturnMode As eMode

End Module
