''' <summary>
''' 例: 書式読み込みダイアログを開き、選ばれたものを表示する.
''' </summary>
Module Program

    <STAThread>
    Sub Main()
        Using frm As New frmLoadFormat()
            frm.ShowDialog()
        End Using
        ' The choice is read from basBenryP's shared fields, which the dialog fills before it
        ' closes.
        Console.WriteLine(basBenryP.pbolReturnMode.ToString())
        Console.WriteLine(basBenryP.pstrFileName)
    End Sub

End Module
