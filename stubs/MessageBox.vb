' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms.MessageBox): the web message box never blocks,
' so Show opens a small modeless form and reports the answer through a handler.
Imports System.Drawing
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Public NotInheritable Class MessageBox
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows a modeless form named "MessageBox" with a label and one Button per answer ("OK", or
        ''' "Sim" and "Não"), and returns DialogResult.None at once. A button press sets the form's
        ''' DialogResult, closes it and calls handler with the form as sender.
        ''' </summary>
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, handler As EventHandler) As DialogResult
            Dim f As New SWF.Form With {
                .Name = "MessageBox", .Text = caption, .FormBorderStyle = SWF.FormBorderStyle.FixedDialog,
                .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False,
                .StartPosition = SWF.FormStartPosition.CenterScreen, .AutoSize = True,
                .AutoSizeMode = SWF.AutoSizeMode.GrowAndShrink, .Padding = New SWF.Padding(12)}
            Dim answers As New List(Of Tuple(Of String, SWF.DialogResult))
            Select Case buttons
                Case MessageBoxButtons.YesNo
                    answers.Add(Tuple.Create("Sim", SWF.DialogResult.Yes))
                    answers.Add(Tuple.Create("Não", SWF.DialogResult.No))
                Case Else
                    answers.Add(Tuple.Create("OK", SWF.DialogResult.OK))
            End Select

            Dim label As New SWF.Label With {.Text = text, .AutoSize = True, .MaximumSize = New Size(500, 0), .Location = New Point(12, 12)}
            f.Controls.Add(label)
            Dim x = 12
            Dim y = label.PreferredSize.Height + 24
            For Each a In answers
                Dim answer = a.Item2
                Dim b As New SWF.Button With {.Text = a.Item1, .Name = "btn" & answer.ToString(), .Location = New Point(x, y), .Size = New Size(80, 26)}
                AddHandler b.Click, Sub()
                                        f.DialogResult = answer
                                        f.Close()
                                        ' Closing may reset it, so it is set again for the handler.
                                        f.DialogResult = answer
                                        If handler IsNot Nothing Then handler(f, EventArgs.Empty)
                                    End Sub
                f.Controls.Add(b)
                x += 88
            Next
            f.Show()
            Return DialogResult.None
        End Function
    End Class

    Public Enum MessageBoxButtons
        OK = 0 : OKCancel = 1 : AbortRetryIgnore = 2 : YesNoCancel = 3 : YesNo = 4 : RetryCancel = 5
    End Enum

    Public Enum MessageBoxIcon
        None = 0 : Hand = 16 : [Stop] = 16 : [Error] = 16 : Question = 32 : Exclamation = 48 : Warning = 48 : Asterisk = 64 : Information = 64
    End Enum

    Public Enum DialogResult
        None = 0 : OK = 1 : Cancel = 2 : Abort = 3 : Retry = 4 : Ignore = 5 : Yes = 6 : [No] = 7
    End Enum

End Namespace
