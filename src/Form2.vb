''' <summary>
''' Shows and edits a word-replacement dictionary whose entries are two-element string arrays, with
''' the before-word at index 0 and the after-word at index 1. SetDic loads dic2 from Form1's
''' UserDictionary and fills the two-column list view. The add, edit and delete handlers then change
''' dic2 and the list view together, keeping row i in step with entry i. Closing or hiding the form
''' writes dic2 to User.dic and re-enables Form1.
''' </summary>
Public Class Form2
    Dim dic2 As ArrayList = New ArrayList()

    Sub SetDic()
        BeforeTextBox.Text = ""
        AfterTextBox.Text = ""
        DicListView.Clear()

        ' Splits the width less 30 pixels between the two columns; the Double quotient is rounded
        ' when stored, so a width of 431 gives 200.5, which is stored as 200.
        Dim w As Integer = (DicListView.Width - 30) / 2

        DicListView.View = View.Details
        DicListView.Columns.Add("変換前", w, HorizontalAlignment.Left)
        DicListView.Columns.Add("変換後", w, HorizontalAlignment.Left)

        ' SetDic must run before the handlers below, because they index dic2 by list view row.
        dic2 = Form1.Form1Instance.UserDictionary

        For i As Integer = 0 To dic2.Count - 1
            DicListView.Items.Add(dic2(i)(0), i)
            DicListView.Items(i).SubItems.Add(dic2(i)(1))
        Next i
    End Sub

    Private Sub WriteDic()
        ' Overwrites User.dic (append is False) with one tab-separated before/after pair per line,
        ' encoded as Shift_JIS.
        Dim sw As New IO.StreamWriter("User.dic", False, System.Text.Encoding.GetEncoding("shift_jis"))
        For i As Integer = 0 To dic2.Count - 1
            Dim str(1) As String
            str(0) = dic2(i)(0)
            str(1) = dic2(i)(1)
            sw.WriteLine(str(0) & vbTab & str(1))

            Application.DoEvents()
        Next i

        sw.Close()
    End Sub

    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        If BeforeTextBox.Text = "" Then
            MessageBox.Show("変換前単語が未入力です。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If AfterTextBox.Text = "" Then
            MessageBox.Show("変換後単語が未入力です。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim str(1) As String
        str(0) = BeforeTextBox.Text
        str(1) = AfterTextBox.Text
        dic2.Add(str)

        ' Hands the grown list back to Form1, then appends the new entry as the last list view row
        ' so it sits at the same index as in dic2.
        Form1.Form1Instance.UserDictionary = dic2

        DicListView.Items.Add(dic2(dic2.Count - 1)(0), dic2.Count - 1)
        DicListView.Items(dic2.Count - 1).SubItems.Add(dic2(dic2.Count - 1)(1))
    End Sub

    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub EditButton_Click(sender As Object, e As EventArgs) Handles EditButton.Click
        If DicListView.SelectedIndices.Count = 0 Then Exit Sub
        Dim index As Integer = DicListView.SelectedIndices(0)

        ' Changes the selected entry's array in place, then copies both words into the same row.
        dic2(index)(0) = BeforeTextBox.Text
        dic2(index)(1) = AfterTextBox.Text
        DicListView.Items(index).Text = BeforeTextBox.Text
        DicListView.Items(index).SubItems(1).Text = AfterTextBox.Text
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        If DicListView.SelectedIndices.Count = 0 Then Exit Sub
        Dim index As Integer = DicListView.SelectedIndices(0)

        ' Removing at the same index from both collections keeps the later rows aligned with their
        ' entries.
        dic2.RemoveAt(index)
        DicListView.Items.RemoveAt(index)
    End Sub

    Private Sub DicListView_MouseClick(sender As Object, e As MouseEventArgs) Handles DicListView.MouseClick
        If DicListView.SelectedIndices.Count = 0 Then Exit Sub
        Dim index As Integer = DicListView.SelectedIndices(0)
        ' Loads the clicked entry into the text boxes so that Edit can change it.
        BeforeTextBox.Text = dic2(index)(0)
        AfterTextBox.Text = dic2(index)(1)
    End Sub

    Private Sub Form2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        WriteDic()
        Form1.Enabled = True
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        ' Hiding does not close the form, so FormClosed does not run here; the dictionary is saved
        ' and Form1 is re-enabled directly.
        Me.Hide()

        WriteDic()

        Form1.Enabled = True
    End Sub
End Class
