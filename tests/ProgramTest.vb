<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'################################################################################
' Each test starts from the .ini it needs, beside the test host as beside the program,
' and closes the program's forms (its default instances) when it ends.
Public MustInherit Class ProgramTest
    Implements IDisposable
    Protected Answer As MessageBoxAnswer

    Protected Sub New()
        Init_Data()
        IO.File.Delete(DAT_Config)
        DAT_ENC_Password = ""
        Clipboard.Clear()
    End Sub

    Protected Function Start(ByVal my_Ini As String) As Form_ENC
        IO.File.WriteAllText(DAT_Config, my_Ini)
        If Answer Is Nothing Then Answer = New MessageBoxAnswer()
        MyProject.Forms.Form_ENC.Show()
        Return MyProject.Forms.Form_ENC
    End Function

    ' Starts without update check or help, and confirms the password, which turns the clipboard watch on.
    Protected Function StartWatching(ByVal my_PWD As String) As Form_ENC
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf)
        my_Form.TextBox_PWD.Text = my_PWD
        my_Form.Button_Confirm_PWD.PerformClick()
        Return my_Form
    End Function

    Protected Shared Function PumpUntil(ByVal my_Done As Func(Of Boolean), Optional ByVal my_Seconds As Integer = 5) As Boolean
        Dim my_End As Date = Now.AddSeconds(my_Seconds)
        While Not my_Done() And Now < my_End
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return my_Done()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        MyProject.Forms.Form_DECMSG = Nothing
        MyProject.Forms.Form_Help = Nothing
        MyProject.Forms.Form_About = Nothing
        MyProject.Forms.Form_ENC = Nothing
        IO.File.Delete(DAT_Config)
        If Answer IsNot Nothing Then Answer.Dispose()
    End Sub
End Class

'################################################################################
' Answers each MessageBox shown while it lives with Result, and counts them, so that no test waits on one.
Public Class MessageBoxAnswer
    Implements IDisposable
    Private WithEvents my_Timer As New Timer With {.Interval = 100}
    Public Result As DialogResult = DialogResult.OK
    Public Shown As Integer

    Public Sub New()
        my_Timer.Start()
    End Sub

    Private Sub my_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles my_Timer.Tick
        For Each my_Form As Form In Application.OpenForms
            If my_Form.Modal And my_Form.DialogResult = DialogResult.None Then
                Shown += 1
                my_Form.DialogResult = Result
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        my_Timer.Dispose()
    End Sub
End Class
