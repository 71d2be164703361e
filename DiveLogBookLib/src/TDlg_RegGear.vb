''' <summary>
''' Dialog for keeping a list of up to m_MaxGearNum gear names, with OK enabled only while
''' txGearList holds text. The array m_strGearDataNames is kept in step with the items of
''' liGearInfo. Adding writes the slot at the current item count. Editing overwrites the selected
''' slot. Deleting removes the item and then resyncs the array from the list. Adding and editing
''' both reuse the default instance of TDlg_RegAddGear as the input box. After each change,
''' EnableButtons recomputes which buttons are usable. The delete prompt texts are set only in the
''' Load handler, so the confirmation shows them once the form has loaded.
''' </summary>
Public Class TDlg_RegGear
    Public Const m_MaxGearNum As Integer = 10 '< Max number of gear items

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '----------------------------------------------
    ' STATIC DECLARATIONS
    '
    'Language Depend
    Private m_strMsgDelItem As String
    'Language Depend / Fixed
    Private m_strMsgTitle As String

    '----------------------------------------------
    ' MEMBERS
    '
    Public m_strGearDataNames(m_MaxGearNum) As String '< Array of gear names
    Public m_objGearList As CGearList 'Reference to GearList Object

    '-------------------------------------------------------------------------
    ' EVENT HANDLER
    '

    '-------------------------------------------------------------------------
    ' Display the TDlg_RegAddGear to let the user add a new Gear-Item
    '
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The add dialog is reset each time because its default instance keeps the previous text
        ' and button state between calls.
        TDlg_RegAddGear.OK_Button.Enabled = False
        TDlg_RegAddGear.txGear.Text = ""
        TDlg_RegAddGear.txGear.Select()
        TDlg_RegAddGear.txGear.Focus()
        If (TDlg_RegAddGear.ShowDialog = DialogResult.OK) Then
            ' The current count is the next free slot, so the name is stored before the item is
            ' added; with 3 items it goes to slot 3 and the list then grows to 4.
            m_strGearDataNames(liGearInfo.Items.Count) = TDlg_RegAddGear.txGear.Text
            liGearInfo.Items.Add(TDlg_RegAddGear.txGear.Text)
            ' Mono's Text selects the first item of that name in any case, so the index comes last.
            liGearInfo.Text = TDlg_RegAddGear.txGear.Text
            ' The new item is always last, so Count - 1 selects it; setting Text first and the
            ' index afterwards makes the index win if an earlier item has the same name.
            liGearInfo.SelectedIndex = (liGearInfo.Items.Count - 1)
            ' This runs the limit check, so btnAdd is disabled once the tenth item is added.
            EnableButtons()
        End If
        ' Focus goes back to the list whether the dialog was confirmed or cancelled.
        liGearInfo.Focus()
    End Sub

    '-------------------------------------------------------------------------
    ' Display the TDlg_RegAddGear to let the user edit the selected Gear-Item
    '
    Private Sub btnRepair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRepair.Click
        ' The index is captured before the modal dialog opens, so the write-back targets the item
        ' that was selected when editing started.
        Dim iSelectedIndex As Integer = liGearInfo.SelectedIndex
        TDlg_RegAddGear.txGear.Text = liGearInfo.Text
        TDlg_RegAddGear.txGear.Select()
        If (TDlg_RegAddGear.ShowDialog = DialogResult.OK) Then
            m_strGearDataNames(iSelectedIndex) = TDlg_RegAddGear.txGear.Text
            ' Removing the item and inserting it again at the same index keeps its position;
            ' editing index 2 of five items still leaves five items, with the new text at 2.
            liGearInfo.Items.RemoveAt(iSelectedIndex)
            liGearInfo.Items.Insert(iSelectedIndex, TDlg_RegAddGear.txGear.Text)
            liGearInfo.Text = TDlg_RegAddGear.txGear.Text
            liGearInfo.SelectedIndex = iSelectedIndex
            EnableButtons()
        End If
        liGearInfo.Focus()
    End Sub

    '-------------------------------------------------------------------------
    ' Delete the selected Gear-Items.
    '
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim iresMsg As Integer
        ' The returned DialogResult is compared as an integer. Both strings come from the Load
        ' handler.
        iresMsg = MessageBox.Show(m_strMsgDelItem, m_strMsgTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
        If (iresMsg = DialogResult.OK) Then
            Dim iSelectedIndex As Integer = liGearInfo.SelectedIndex
            ' The slot is blanked first, and the resync below then closes the gap. Deleting B from
            ' [A,B,C] leaves the array as [A,C,""].
            m_strGearDataNames(iSelectedIndex) = ""
            liGearInfo.Items.RemoveAt(iSelectedIndex)
            SyncGearNameList()
            EnableButtons()
        End If
        liGearInfo.Focus()
    End Sub

    '-------------------------------------------------------------------------
    ' Set all Gear-Items to "empty"
    '
    Public Sub ClearGearNameList()
        '
        Dim i As Integer
        ' The bound is inclusive, so indices 0 through m_MaxGearNum are cleared, which covers
        ' every element the declaration creates.
        For i = 0 To m_MaxGearNum
            m_strGearDataNames(i) = ""
        Next i
        '
        liGearInfo.Items.Clear()
        '
    End Sub

    '-------------------------------------------------------------------------
    ' Synchronize the GearNameList with actual Items in the ListBox (GearInfo)
    '
    Public Sub SyncGearNameList()
        '
        Dim i As Integer
        ' Only the first m_MaxGearNum slots are rewritten. Slots past the item count are blanked
        ' so no stale names remain after a delete.
        For i = 0 To (m_MaxGearNum - 1)
            If (i < liGearInfo.Items.Count) Then
                m_strGearDataNames(i) = liGearInfo.Items.Item(i).ToString
            Else
                m_strGearDataNames(i) = ""
            End If
        Next
        '
    End Sub

    '-------------------------------------------------------------------------
    ' Add a Gear-Item
    '
    Public Function AddGearItem(ByVal strItem As String) As Boolean
        '
        AddGearItem = False
        '
        If liGearInfo.Items.Count < m_MaxGearNum Then 'List not full ?
            ' The name is accepted only while fewer than m_MaxGearNum items exist. When the list
            ' is full, the function returns False and leaves both the array and the list
            ' unchanged.
            m_strGearDataNames(liGearInfo.Items.Count) = strItem
            liGearInfo.Items.Add(strItem)
            AddGearItem = True
        End If
        '
    End Function

    '-------------------------------------------------------------------------
    ' Enable/Disable the Buttons
    '
    Public Sub EnableButtons()
        '
        If (txGearList.TextLength > 0) Then
            ' The dialog can be confirmed only when txGearList has text, regardless of how many
            ' gear items exist.
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
        ' Disabling btnAdd at the limit is what keeps the add handler, which checks no count
        ' itself, from writing past the list's capacity.
        If (liGearInfo.Items.Count >= m_MaxGearNum) Then
            btnAdd.Enabled = False
        Else
            btnAdd.Enabled = True
        End If
        If (liGearInfo.Items.Count > 0) Then
            ' Edit and delete both act on SelectedIndex, so they stay usable only while a valid
            ' item is selected.
            If (liGearInfo.SelectedIndex >= 0) Then
                btnRepair.Enabled = True
                btnDelete.Enabled = True
            Else
                btnRepair.Enabled = False
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
            btnRepair.Enabled = False
        End If
        '
    End Sub

    '-------------------------------------------------------------------------
    ' Load Form
    '
    Private Sub TDlg_RegGear_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        ' First set the caption names ***************************************
        Dim cLocalize As CDCLocalize = New CDCLocalize(True, False)
        ' Every caption and both message strings come from localization keys; if the object were
        ' Nothing, the designer texts would stay and the message fields would stay unset.
        If (Not (cLocalize Is Nothing)) Then
            Me.Text = cLocalize.GetDCString("ID_ADDREGIST_TITLE")
            lbGearList.Text = cLocalize.GetDCString("ID_ADDREGIST_GEARLIST")
            lbGearInfo.Text = cLocalize.GetDCString("ID_ADDREGIST_GEAR")
            btnAdd.Text = cLocalize.GetDCString("ID_ADDREGIST_REGIST")
            btnRepair.Text = cLocalize.GetDCString("ID_ADDREGIST_REPAIR")
            btnDelete.Text = cLocalize.GetDCString("ID_ADDREGIST_DELETE")
            OK_Button.Text = cLocalize.GetDCString("ID_ADDREGIST_ADD")
            Cancel_Button.Text = cLocalize.GetDCString("ID_ADDREGIST_CANCEL")
            m_strMsgTitle = cLocalize.GetDCString("ID_MSGBOX_TITLE")
            m_strMsgDelItem = cLocalize.GetDCString("ID_MSG_DELITEM")
            cLocalize = Nothing
        End If
        ' End Resource loading **********************************************
        '
    End Sub

    '-------------------------------------------------------------------------
    ' The selection in the ListBox (GearInfo) has changed.
    '
    Private Sub liGearInfo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles liGearInfo.SelectedIndexChanged
        ' This mirrors the selection check in EnableButtons, so edit and delete follow the
        ' selection as it changes.
        If ((Not liGearInfo.SelectedItems Is Nothing) AndAlso (liGearInfo.SelectedItems.Count > 0)) Then
            btnDelete.Enabled = True
            btnRepair.Enabled = True
        Else
            btnDelete.Enabled = False
            btnRepair.Enabled = False
        End If
    End Sub

    '-------------------------------------------------------------------------
    ' The content of the Text field has changed.
    '
    Private Sub txGearList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txGearList.TextChanged
        ' Each keystroke re-evaluates OK, which depends on the text length.
        EnableButtons()
    End Sub

End Class
