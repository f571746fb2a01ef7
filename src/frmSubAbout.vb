Option Explicit On

Public Class frmSubAbout

#Region " イベントプロシージャ "

    ''' -----------------------------------------------------------------------------
    ''' <summary>バージョン情報取得</summary>
    '''
    ''' <param name="sender">イベントの発生源(コントロール)</param>
    ''' <param name="e">イベントデータ</param>
    ''' -----------------------------------------------------------------------------
    Private Sub frmSubAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The version is appended to the designer caption rather than replacing it, so that
            ' caption must keep its product-name prefix.
            Me.lblVersion.Text += " " & gfviVersion.FileVersion
            Me.lblCopyright.Text = gfviVersion.LegalCopyright
        Catch ex As Exception
            Call MSShowExceptionMessage(genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>メール</summary>
    '''
    ''' <param name="sender">イベントの発生源(コントロール)</param>
    ''' <param name="e">イベントデータ</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnMail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMail.Click
        Try
            With Me.btnMail
                If .Text <> String.Empty Then
                    ' The button caption is the address, so changing the caption changes where
                    ' mail goes; an empty caption launches nothing. Mono on Linux hands nothing to
                    ' the desktop's opener itself, so there xdg-open is called.
                    If Type.GetType("Mono.Runtime") Is Nothing Then Call System.Diagnostics.Process.Start("mailto:" & .Text) Else Call System.Diagnostics.Process.Start("xdg-open", "mailto:" & .Text)
                End If
            End With
        Catch ex As Exception
            Call MSShowExceptionMessage(genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>ホームページ</summary>
    '''
    ''' <param name="sender">イベントの発生源(コントロール)</param>
    ''' <param name="e">イベントデータ</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnHomePage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHomePage.Click
        Try
            With Me.btnHomePage
                If .Text <> String.Empty Then
                    ' The caption is handed to the shell (under Mono to xdg-open) as it stands, so
                    ' it must stay a full URL for the default browser to open it.
                    If Type.GetType("Mono.Runtime") Is Nothing Then Call System.Diagnostics.Process.Start(.Text) Else Call System.Diagnostics.Process.Start("xdg-open", .Text)
                End If
            End With
        Catch ex As Exception
            ' A missing URL handler makes Process.Start throw, which ends up here.
            Call MSShowExceptionMessage(genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>閉じる</summary>
    '''
    ''' <param name="sender">イベントの発生源(コントロール)</param>
    ''' <param name="e">イベントデータ</param>
    ''' -----------------------------------------------------------------------------
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Call Me.Close()
        Catch ex As Exception
            Call MSShowExceptionMessage(genmMessageMode.Exception, ex)
        End Try
    End Sub

#End Region

End Class
