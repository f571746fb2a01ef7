''' <summary>開発環境内からの実行かを判定する</summary>
Public Class clsIsDesign
    ''' <summary>デバッガー(開発環境)から実行されている場合のみ True</summary>
    Public Shared Function MFblnIsDesign() As Boolean
        ' True whenever any debugger is attached, not only the IDE's.
        Return Debugger.IsAttached
    End Function
End Class
