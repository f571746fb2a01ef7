' A DataGridView subclass that forces fixed grid settings on every layout pass, keeps its vertical
' scroll bar shown outside Mono, and paints 1-based row numbers into the row header cells. The
' CellPainting handler calls MSRowNumberPaint only while MPVisibleRowNo is True, and any exception
' there is passed to clsCommon's message display. The constructor shows the scroll bar and
' subscribes the handler that shows it again whenever the grid hides it.
Imports System.ComponentModel
Imports System.Windows.Forms.DataGridViewPaintParts
Imports System.Windows.Forms.TextFormatFlags

Public Class uscDataGridView : Inherits DataGridView
    'DataGridView規定値
    Private mblnVisibleRowNo As Boolean = True
    Public Sub New()
        VerticalScrollBar.Visible = True
        AddHandler VerticalScrollBar.VisibleChanged, AddressOf evtScrollBar_VisibleChanged
    End Sub

    ''' <summary>
    ''' 各種規定値を設定する
    ''' </summary>
    Private Sub uscDataGridView_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles Me.Layout
        ' These run on each Layout event, so differing values set earlier by the designer or a
        ' caller are replaced every time.
        AllowUserToAddRows = False                                             '行追加が出来ない様にする
        AllowUserToDeleteRows = False                                          '行を削除出来ない様に設定する
        AllowUserToResizeColumns = True                                        '列幅は変更可にする
        AllowUserToResizeRows = False                                          '行幅は変更不可とする
        RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing   '行ヘッダーは一定にする
        AutoGenerateColumns = False                                            '作成した項目を使用する
        ' MSRowNumberPaint picks the number colour by searching SelectedRows, so selection has to
        ' be by whole rows.
        SelectionMode = DataGridViewSelectionMode.FullRowSelect                '表示行指定のため、FullRowSelectとすること
    End Sub

    Private Sub evtScrollBar_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Whenever the grid hides the vertical scroll bar while the control is visible, it is
        ' placed and shown again, so it stays visible. Mono's grid hides it on every paint, so
        ' there it is left to the grid, or showing it again would repaint without end.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Exit Sub
        If Visible AndAlso Not Me.VerticalScrollBar.Visible Then
            ' The constant is added and then subtracted, so the height works out to
            ' ClientRectangle.Height - 2; with a 300x200 client and a 17-wide bar, the bar goes to
            ' (282,1) at size 17x198.
            Const mintScroolWidth As Integer = 20      '0:外枠線の太さ(２）とスクロールバー本体の幅
            'スクロールバーの幅
            Dim intWidth As Integer = Me.VerticalScrollBar.Width
            'スクロールバーのロケーション
            Me.VerticalScrollBar.Location = New Point(ClientRectangle.Width - intWidth - 2 + 1, 1)
            'スクロールバーのサイズ
            Me.VerticalScrollBar.Size = New Size(intWidth, ClientRectangle.Height - mintScroolWidth - 2 + mintScroolWidth)
            '水平スクロールバーの幅
            Me.HorizontalScrollBar.Size = New Size(Me.HorizontalScrollBar.Size.Width - Me.VerticalScrollBar.Size.Width, Me.HorizontalScrollBar.Size.Height)
            ' The horizontal bar is narrowed by the vertical bar's width before showing it, so the
            ' two bars do not overlap.
            Me.VerticalScrollBar.Show()
        End If
    End Sub

    ''' <summary>
    ''' Cellが描画される時に行番号をセット
    ''' </summary>
    Private Sub uscDataGridView_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Me.CellPainting
        Try
            If Me.mblnVisibleRowNo Then
                Call MSRowNumberPaint(e)
            End If
        Catch ex As Exception
            'エラーメッセージを出力し、それ以降の処理を中止する
            Call clsCommon.MSShowExceptionMessage(clsCommon.genmMessageMode.Exception, ex)
        End Try
    End Sub

    ''' <summary>行番号の表示、非表示を示します。</summary>
    <Browsable(True), Category("動作"), DefaultValue(True), Description("行番号の表示、非表示を示します"), [ReadOnly](False)> _
    Public Property MPVisibleRowNo() As Boolean
        Get
            Return mblnVisibleRowNo
        End Get
        Set(ByVal Value As Boolean)
            mblnVisibleRowNo = Value
        End Set
    End Property

    Public Sub MSRowNumberPaint(ByVal e As DataGridViewCellPaintingEventArgs)
        ' Only row header cells (column -1, row 0 or above) are handled; data cells and the column
        ' header row keep default painting.
        If e.ColumnIndex >= 0 OrElse e.RowIndex < 0 Then Exit Sub

        ' Background, border and selection are painted first, so the number is drawn on top of
        ' them.
        e.Paint(e.ClipBounds, All)

        Dim i As Integer
        Dim Rect As Rectangle = e.CellBounds
        ' Leaves a 2-pixel margin on each side, so a 41x22 header gives a 37x18 text area.
        Rect.Inflate(-2, -2)
        Dim ForeColor As Color = e.CellStyle.ForeColor
        For i = 0 To SelectedRows.Count - 1
            If e.RowIndex = SelectedRows(i).Index Then
                ForeColor = Color.White
                Exit For
            End If
        Next
        ' Row index 0 is shown as "1", right-aligned and vertically centred.
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString, e.CellStyle.Font, Rect, ForeColor, TextFormatFlags.Right Or VerticalCenter)

        ' Setting Handled stops the grid's default header painting, which would otherwise paint
        ' over the number.
        e.Handled = True
    End Sub
End Class
