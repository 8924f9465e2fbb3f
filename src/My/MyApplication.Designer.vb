Namespace My
    Partial Friend Class MyApplication

        ''' <summary>The main window holds the Candidaturas module, filled for the session.</summary>
        Protected Overrides Sub OnCreateMainForm()
            Dim menu As New MenuCandidaturas With {.Dock = System.Windows.Forms.DockStyle.Fill}
            Dim janela As New System.Windows.Forms.Form With {.Text = "Candidaturas", .ClientSize = menu.Size}
            janela.Controls.Add(menu)
            menu.PopulateForm()
            Me.MainForm = janela
        End Sub
    End Class
End Namespace
