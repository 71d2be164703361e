''' <summary>
''' Lists the entries held in a CGarbage and lets the user restore them, delete them for good, or
''' empty the whole garbage, with captions and prompts taken from CDCLocalize. The caller must
''' assign m_objGarbage and m_objData before the action buttons are used. Each list row keeps the
''' entry's position in the garbage as the text of its last sub-item, and the delete and restore
''' handlers read that position back to address the garbage. After any change a handler rebuilds the
''' rows with RefreshListView and then calls SetButtonStatus, so the buttons match the new rows. A
''' restored entry is passed to m_objData.UpdatePGTList using the index that Restore returns.
''' </summary>
Public Class FDlg_Recycle

    ''=========================================================================
    ''= public member variables
    ''=========================================================================

    ''' <summary>ごみ箱</summary>
    Public m_objGarbage As CGarbage

    ''' <summary>データ格納庫</summary>
    Public m_objData As CDCData

    ''=========================================================================
    ''= public methods
    ''=========================================================================

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_objGarbage = Nothing

    End Sub

    ''=========================================================================
    ''= private methods
    ''=========================================================================

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub FDlg_Recycle_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Every handler here creates the localizer with the same (True, False) arguments, and
        ' captions are replaced only when it exists.
        Dim a_objLang As New CDCLocalize(True, False)
        If a_objLang IsNot Nothing Then
            ' ダイアログキャプションの更新
            Me.Text = a_objLang.GetDCString("ID_RECYCLEDATA_TITLE")

            ' ラベルの文字を設定
            Me.lbRecycleList.Text = a_objLang.GetDCString("ID_RECYCLEDATA_LIST")

            ' ボタン文字
            Me.btnEmpty.Text = a_objLang.GetDCString("ID_RECYCLEDATA_EMPTY")
            Me.btnDelete.Text = a_objLang.GetDCString("ID_RECYCLEDATA_DEL")
            Me.btnRestore.Text = a_objLang.GetDCString("ID_RECYCLEDATA_RESTORE")
            Me.btnClose.Text = a_objLang.GetDCString("ID_RECYCLEDATA_CLOSE")

            a_objLang = Nothing
        End If

    End Sub

    ''' <summary>
    ''' 閉じるボタン
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.lvRecycle.Focus()
        ' Closing always reports OK, whatever was restored or deleted, so the caller cannot tell
        ' from the result alone whether the garbage changed.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' ごみ箱から消去ボタン
    ''' </summary>
    Private Sub btnEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmpty.Click

        '
        ' 警告メッセージを表示するかどうか判断
        '
        Dim a_objLang As New CDCLocalize(True, False)
        If (a_objLang IsNot Nothing) Then

            Dim result As DialogResult =
                MessageBox.Show(a_objLang.GetDCString("ID_MSG_DELALL"), a_objLang.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            ' Nothing changes unless the user confirms with OK, and Cancel leaves both the list
            ' and the garbage as they were.
            If result = DialogResult.OK Then

                '
                ' 削除OK
                '
                Me.lvRecycle.Items.Clear()
                ' Unlike RefreshListView, this call has no Nothing check, so m_objGarbage must
                ' already be assigned.
                Me.m_objGarbage.Clear()

                ' After the clear the rebuilt list is empty, so SetButtonStatus disables all three
                ' action buttons, which is why focus moves to Close.
                Me.RefreshListView()
                Me.SetButtonStatus()

                Me.btnClose.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' 完全に消去ボタン
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        '
        ' 警告メッセージを表示するかどうか判断
        '
        Dim a_objLang As New CDCLocalize(True, False)
        If (a_objLang IsNot Nothing) Then
            Dim result As DialogResult =
                MessageBox.Show(a_objLang.GetDCString("ID_MSG_DELDATA"), a_objLang.GetDCString("ID_MSGBOX_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If result = DialogResult.OK Then

                '
                ' 削除OK
                '

                ' ログデータ番号の配列作成
                Dim arr As Array = Array.CreateInstance(GetType(Integer), Me.lvRecycle.SelectedItems.Count)

                ' 選択されているログデータ
                Dim objItemRemove As ListViewItem
                Dim nIndexRemove As Integer
                ' The loop walks the selection from its end. Removing a row then does not shift
                ' the selected rows still to be visited, and slot i of arr matches selection
                ' position i.
                For i = Me.lvRecycle.SelectedItems.Count - 1 To 0 Step -1

                    ' リストビューから選択されている項目を取得
                    objItemRemove = Me.lvRecycle.SelectedItems(i)

                    ' インデックスの取得
                    nIndexRemove = CInt(Val(objItemRemove.SubItems(objItemRemove.SubItems.Count - 1).Text))
                    ' The position is parsed with Val from the last column, which RefreshListView
                    ' fills with the garbage position of the row.
                    If (nIndexRemove >= 0) Then

                        ' 取得したデータ番号を配列に格納
                        arr.SetValue(nIndexRemove, i)

                        ' リストビューから項目を消去
                        objItemRemove.Remove()

                    End If

                Next

                ' ログデータ番号の配列をソート
                Array.Sort(arr)
                ' 逆順にする
                Array.Reverse(arr)

                ' ログデータを消去する
                For i = 0 To arr.Length - 1
                    ' arr was sorted ascending and then reversed, so positions are deleted from
                    ' highest to lowest. With positions 1 and 3 selected, 3 goes first, so if a
                    ' removal renumbers later entries, no position still waiting is affected.
                    Me.m_objGarbage.Delete(CUInt(arr.GetValue(i)))
                Next

                ' リストビュー更新
                Me.RefreshListView()
                ' The rebuild gives every remaining row its new position in the garbage, so the
                ' stored indices stay in step with the garbage.
                Me.SetButtonStatus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' 復元ボタン
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click

        ' ログデータ番号の配列作成
        Dim arr As Array = Array.CreateInstance(GetType(Integer), Me.lvRecycle.SelectedItems.Count)

        ' 選択されているログデータ
        Dim objItemRemove As ListViewItem
        Dim nIndexRemove As Integer
        ' This uses the same backward walk as the delete handler, for the same reason, and fills
        ' arr by selection position.
        For i = Me.lvRecycle.SelectedItems.Count - 1 To 0 Step -1

            ' リストビューから選択されている項目を取得
            objItemRemove = Me.lvRecycle.SelectedItems(i)

            ' インデックスの取得
            nIndexRemove = CInt(Val(objItemRemove.SubItems(objItemRemove.SubItems.Count - 1).Text))
            If (nIndexRemove >= 0) Then

                ' 取得したデータ番号を配列に格納
                arr.SetValue(nIndexRemove, i)

                ' リストビューから項目を消去
                objItemRemove.Remove()

            End If

        Next

        ' ログデータ番号の配列をソート
        Array.Sort(arr)
        ' 逆順にする
        Array.Reverse(arr)

        ' ログデータを復元する
        Dim nSurfaceHour As Integer = 0
        Dim nSurfaceMinute As Integer = 0
        Dim nIndex As Integer = -1
        Dim errKey As String
        ' Positions are restored from highest to lowest, as in the delete handler. A Restore
        ' result above -1 is used as the index for UpdatePGTList, and the two surface-time
        ' variables go in starting at zero.
        For i = 0 To arr.Length - 1
            nIndex = Me.m_objGarbage.Restore(CUInt(arr.GetValue(i)), False)
            If (nIndex > -1) Then
                ' PGTリストアップデート
                Me.m_objData.UpdatePGTList(nIndex, nSurfaceHour, nSurfaceMinute)

            Else
                ' A failed restore shows a message only when lastException carries a nonzero
                ' ErrorCode, which ErrCodeToLocalizeKey maps to a message key. Otherwise the
                ' failure is silent and the loop moves on to the next position.
                If (Me.m_objGarbage.lastException IsNot Nothing AndAlso
                    Me.m_objGarbage.lastException.ErrorCode <> 0) Then
                    errKey = Me.m_objGarbage.ErrCodeToLocalizeKey(Me.m_objGarbage.lastException.ErrorCode)

                    ' 詳細なエラー内容をメッセージボックスで表示
                    Dim a_objLang As New CDCLocalize(True, False)
                    If (a_objLang IsNot Nothing) Then
                        MessageBox.Show(a_objLang.GetDCString(errKey), _
                                        a_objLang.GetDCString("ID_MSGBOX_TITLE"), _
                                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        a_objLang = Nothing
                    End If

                End If
            End If
        Next

        ' リストビュー更新
        Me.RefreshListView()
        ' The rebuild shows only the entries still in the garbage, so rows that were removed but
        ' failed to restore do not come back unless the garbage still holds them.
        Me.SetButtonStatus()

    End Sub

    ''' <summary>
    ''' リストビューのアイテム選択が変化した時
    ''' </summary>
    Private Sub lvRecycle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvRecycle.SelectedIndexChanged
        ' Restore and Delete act on the selection, so they are enabled only while at least one row
        ' is selected. Empty is left as it is.
        If (Me.lvRecycle.SelectedItems.Count = 0) Then
            Me.btnRestore.Enabled = False
            Me.btnDelete.Enabled = False
        Else
            Me.btnRestore.Enabled = True
            Me.btnDelete.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every row from the garbage between BeginUpdate and EndUpdate, and does nothing at
    ''' all when m_objGarbage is Nothing.
    ''' </summary>
    Private Sub RefreshListView()

        If (Me.m_objGarbage IsNot Nothing) Then

            '
            ' リストビューのアイテムをすべて削除
            '
            Me.lvRecycle.BeginUpdate()
            Me.lvRecycle.Items.Clear()

            '
            ' データの設定
            '
            Dim objItem As ListViewItem
            Dim objDiveInfo As CLogInfo
            For i = 0 To Me.m_objGarbage.ItemCount - 1

                ' ごみ箱からデータを取得
                objDiveInfo = Me.m_objGarbage(CUInt(i))
                ' A position whose entry is Nothing gets no row, but each row still stores i. With
                ' entries at 0, 1 and 3 and nothing at 2, the rows carry 0, 1 and 3.
                If (objDiveInfo IsNot Nothing) Then

                    objItem = New ListViewItem("Dive " + objDiveInfo.No.ToString())
                    ' Only the row built for position 0 starts selected, so if position 0 is
                    ' Nothing, no row is selected.
                    If (i = 0) Then
                        objItem.Selected = True
                    End If

                    objItem.SubItems.Add(objDiveInfo.Place.ToString())
                    objItem.SubItems.Add(objDiveInfo.Site.ToString())
                    ' The date is padded to four, two and two digits, so year 987, month 3 and day
                    ' 7 give "0987/03/07".
                    objItem.SubItems.Add((objDiveInfo.Year).ToString("D4") + "/" + _
                                         (objDiveInfo.Month).ToString("D2") + "/" + _
                                         (objDiveInfo.Day).ToString("D2"))
                    ' This last sub-item is the position that the delete and restore handlers read
                    ' back with Val.
                    objItem.SubItems.Add(i.ToString())

                    Me.lvRecycle.Items.Add(objItem)

                End If

            Next

            '
            ' リストビューのアップデート終了
            '
            Me.lvRecycle.EndUpdate()

        End If

    End Sub

    ''' <summary>
    ''' There are three cases. With no rows, all three buttons are disabled. With rows but no
    ''' selection, only Empty is enabled. With a selection, all three are enabled.
    ''' </summary>
    Private Sub SetButtonStatus()

        Dim bRestore As Boolean = True
        Dim bDelete As Boolean = True
        Dim bEmpty As Boolean = True

        If (Me.lvRecycle.Items.Count = 0) Then
            bRestore = False
            bDelete = False
            bEmpty = False
        ElseIf (Me.lvRecycle.SelectedItems.Count = 0) Then
            bRestore = False
            bDelete = False
            bEmpty = True
        End If

        Me.btnRestore.Enabled = bRestore
        Me.btnDelete.Enabled = bDelete
        Me.btnEmpty.Enabled = bEmpty

    End Sub

End Class
