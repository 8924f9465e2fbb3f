Imports System.IO
Imports System.Configuration

Namespace Global.InovarMais.Core.Web

    ''' <summary>The base of the module's dialogs.</summary>
    Public Class FormBase
        Inherits Gizmox.WebGUI.Forms.Form
    End Class

    ''' <summary>The base of the module's screens.</summary>
    Public Class UserControlBase
        Inherits Gizmox.WebGUI.Forms.UserControl

        ''' <summary>
        ''' The web host hands the file to the browser; on this desktop host it is saved in the
        ''' folder that the setting PastaExportacoes names, and the user is told where.
        ''' </summary>
        Public Sub SendFile(conteudo As Byte(), fileName As String, tipo As InovarMais.Core.Shared.DownloadContentType)
            Dim pasta = ConfigurationManager.AppSettings("PastaExportacoes")
            pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, pasta)
            Directory.CreateDirectory(pasta)
            Dim ficheiro = Path.Combine(pasta, fileName)
            File.WriteAllBytes(ficheiro, conteudo)
            MyMsg.W("O ficheiro foi guardado em " & ficheiro)
        End Sub
    End Class

    ''' <summary>The module's messages: W informs, YN asks and runs the action on Yes.</summary>
    Public Class MyMsg
        Public Shared Sub W(text As String, Optional caption As String = "")
            Gizmox.WebGUI.Forms.MessageBox.Show(text, caption, Gizmox.WebGUI.Forms.MessageBoxButtons.OK, Gizmox.WebGUI.Forms.MessageBoxIcon.Information, Nothing)
        End Sub

        Public Shared Sub YN(text As String, action As Action)
            Gizmox.WebGUI.Forms.MessageBox.Show(text, "", Gizmox.WebGUI.Forms.MessageBoxButtons.YesNo, Gizmox.WebGUI.Forms.MessageBoxIcon.Question,
                Sub(sender As Object, e As EventArgs)
                    If CType(sender, System.Windows.Forms.Form).DialogResult = System.Windows.Forms.DialogResult.Yes Then action()
                End Sub)
        End Sub

        Public Shared Sub YN(Of T)(text As String, action As Action(Of T), arg As T)
            YN(text, Sub() action(arg))
        End Sub
    End Class

    ''' <summary>
    ''' Warns on leaving a form with unsaved changes in the web host. The desktop host has no such
    ''' warning: this only keeps whether it is on.
    ''' </summary>
    Public Class WarningOnDirty
        Public Property Enabled As Boolean

        Public Sub SetWarningsToEnableTo(enable As Boolean)
            Enabled = enable
        End Sub

        Public Sub SetOriginalWarningControlTemplate()
        End Sub
    End Class

End Namespace

Namespace Global.InovarMais.Core.Web.UI
End Namespace

Namespace Global.InovarMais.Core.Web.Extensions.UI
    Public Class General
        ''' <summary>The address of the user's machine: on this desktop host, this machine.</summary>
        Public Shared Function GetCallerIP(control As System.Windows.Forms.Control) As String
            Return Net.IPAddress.Loopback.ToString()
        End Function

        Public Shared Sub FocusSure(control As System.Windows.Forms.Control)
            control.Select()
            control.Focus()
        End Sub
    End Class
End Namespace

Namespace Global.InovarMais.Core.Web.Style
    ''' <summary>
    ''' Applies a control's CustomTemplate style sheet in the web host. The desktop host draws the
    ''' Windows Forms look and has no style sheets, so there is nothing to apply.
    ''' </summary>
    Public Class Styler
        Public Shared Sub ForceApply(control As System.Windows.Forms.Control)
        End Sub
    End Class
End Namespace

Namespace Global.InovarMais.Core.Shared
    Public Enum DownloadContentType
        Excel
    End Enum
End Namespace
