Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports StrengthReplace

' The tests share the current folder, the registry and the settings.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program as My.Application joins it, in a folder of its own, and answers its modal
''' dialogs from a timer.
''' </summary>
Module App
    ''' <summary>The texts of the message boxes answered during the last Run.</summary>
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift_JIS")
    Private ReadOnly Replies As New Queue(Of String)

    ''' <summary>
    ''' Makes a new empty current folder and sets the registration state before the start. The
    ''' registered state is the marker that Form1_Load checks, taken from the program's own field.
    ''' </summary>
    Sub Fresh(Optional registered As Boolean = False)
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName)
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\SAKURA\SR", False)
        If registered Then
            Using main As New Form1
                Dim password As String = GetType(Form1).GetField("password", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(main)
                Registry.CurrentUser.CreateSubKey("SOFTWARE\SAKURA\SR").SetValue("regist", password.Substring(1, 25))
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Starts My.Application on a thread of its own, to which the default instances belong, runs
    ''' body once Form1 is shown and then closes it. Each reply is typed, in order, into the next
    ''' dialog that takes text: an InputBox or a file dialog.
    ''' </summary>
    Sub Run(body As Action(Of Form1), ParamArray replies As String())
        Messages.Clear()
        Array.ForEach(replies, AddressOf App.Replies.Enqueue)
        Dim failure As Exception = Nothing
        Dim ui As New Thread(
            Sub()
                Try
                    Dim main As Form1 = StrengthReplace.My.MyProject.Forms.Form1
                    Dim answering As New Windows.Forms.Timer With {.Interval = 50}
                    AddHandler answering.Tick, AddressOf Answer
                    answering.Start()
                    AddHandler main.Shown,
                        Sub()
                            Try
                                body(main)
                            Catch ex As Exception
                                failure = ex
                            End Try
                            main.Close()
                        End Sub
                    StrengthReplace.My.MyProject.Application.Run(New String() {})
                    answering.Dispose()
                Catch ex As Exception
                    ' A program that cannot start, as with no display, fails the test.
                    failure = ex
                End Try
            End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        ui.Join()
        App.Replies.Clear()
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>Writes a "/"-separated word list and turns it into StrengthReplace.dic through SecretButton.</summary>
    Sub MakeDictionary(ParamArray lines As String())
        File.WriteAllLines("word.txt", lines, Sjis)
        Run(Sub(main) Raise(main.SecretButton, "OnClick", EventArgs.Empty), "word.txt")
    End Sub

    ''' <summary>Converts text through 開始 from src.txt to des.txt and returns what was written.</summary>
    Function Convert(main As Form1, text As String) As String
        File.WriteAllText("src.txt", text, Sjis)
        main.SrcTextBox.Text = "src.txt"
        main.DesTextBox.Text = "des.txt"
        main.StartButton.PerformClick()
        Return File.ReadAllText("des.txt", Sjis)
    End Function

    ''' <summary>Raises a control's event through its protected On method, as a click or a drop does.</summary>
    Sub Raise(target As Control, method As String, e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' Notes and closes an open message box; types the next reply into any other modal dialog and accepts it.
    Private Sub Answer(sender As Object, e As EventArgs)
        For Each dialog As Form In Application.OpenForms
            If dialog.Modal Then
                Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then
                    Messages.Add(text.GetValue(dialog))
                    dialog.DialogResult = DialogResult.OK
                Else
                    Fill(dialog, Replies.Dequeue())
                    dialog.AcceptButton.PerformClick()
                End If
                Exit For
            End If
        Next
    End Sub

    Private Function Fill(parent As Control, reply As String) As Boolean
        For Each box As Control In parent.Controls
            If TypeOf box Is TextBox OrElse TypeOf box Is ComboBox AndAlso CType(box, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then
                box.Text = reply
                Return True
            End If
            If Fill(box, reply) Then Return True
        Next
        Return False
    End Function
End Module
