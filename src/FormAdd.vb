''' <summary>
''' Adds one material row to the list grid of its owner, which has to be a FormBuzai because both
''' handlers cast Me.Owner to it. Load binds the unit, supplier and category combos to the owner's
''' tables. OK checks the entries, then appends the row and closes with DialogResult.OK.
''' </summary>
Public Class FormAdd

    Private Sub FormAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no owner set, tOwner is Nothing and the first table read throws, so the dialog must
        ' be shown with its FormBuzai as owner.
        Dim tOwner As FormBuzai = CType(Me.Owner, FormBuzai)
        '単位、仕入先、科目は部材設定画面の一覧から選択
        ComboBoxTani.DataSource = tOwner.dtTani
        ComboBoxTani.DisplayMember = "Display"
        ComboBoxTani.ValueMember = "Value"
        ComboBoxShiire.DataSource = tOwner.dtShiire
        ComboBoxShiire.DisplayMember = "Display"
        ComboBoxShiire.ValueMember = "Value"
        ComboBoxKamoku.DataSource = tOwner.dtKamoku
        ComboBoxKamoku.DisplayMember = "Display"
        ComboBoxKamoku.ValueMember = "Value"
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim tList As DataGridView = CType(Me.Owner, FormBuzai).DataGridViewList

        If TextBoxName.Text = "" Then
            MessageBox.Show("部材名を入力してください")
            Exit Sub
        End If
        If Not IsNumeric(TextBoxGenka.Text) Then
            MessageBox.Show("原価を入力してください")
            Exit Sub
        End If
        '部材名重複confirm (表示中の部位の行のみ)
        For Each tRow As DataGridViewRow In tList.Rows
            ' A duplicate needs name, supplier text and category value all to match. Rows hidden
            ' for other parts are skipped, so the same name can be added under another part.
            If tRow.Visible And tRow.Cells(0).Value.ToString() = TextBoxName.Text And _
               tRow.Cells(2).Value.ToString() = ComboBoxShiire.Text And tRow.Cells(8).Value.ToString() = ComboBoxKamoku.SelectedValue.ToString() Then
                MessageBox.Show("部材名が重複しています")
                Exit Sub
            End If
        Next

        ' Column 9, the part ID, is set by the caller.
        tList.Rows.Add(TextBoxName.Text, ComboBoxTani.SelectedValue, ComboBoxShiire.Text, TextBoxGenka.Text, TextBoxGenka.Text, _
                       Val(TextBoxBugakari.Text), Val(TextBoxRos.Text), 0, ComboBoxKamoku.SelectedValue)
        ' The row added above stores the cost text in both columns 3 and 4 and passes the yield
        ' and column 6 through Val, so blank or non-numeric text there becomes 0 instead of being
        ' refused.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
