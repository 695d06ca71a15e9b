' On load, fills the title label with the program name and version and sets the credit label's
' text; clicking that label opens its web address.
Imports System.Windows.Forms

Public Class Form_About
    Private Sub Form_About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label_Title.Text = DAT_PrgName & " v" & DAT_Version
        Label_C.Text = "(C) 2011 Sample Software Studio - http://samplesoftware.example"
    End Sub
    Private Sub Label_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label_C.Click
        ' Passing a web address to Process.Start lets the system shell open it in the default
        ' browser.
        System.Diagnostics.Process.Start("http://samplesoftware.example")
    End Sub
End Class
