Namespace My
    ''' <summary>アプリケーションの起動：frmMain をメインフォームとして作成する</summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.StartupOrder.frmMain
        End Sub
    End Class
End Namespace
