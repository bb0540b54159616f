''' <summary>
''' Lets the user pick the executables for the two launch entries and keeps the chosen paths in
''' Visual Basic's per-user registry settings. Each stored path is shown as its button's caption.
''' Loading the form reads both keys back, with an empty string when none is stored.
''' </summary>
Public Class Form2
    Private GTR2DIR As String
    Private RACE07DIR As String
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RACE07DIR = GetSetting("Simbox", "Myini", "DIRRACE07", "")
        GTR2DIR = GetSetting("Simbox", "Myini", "DIRGTR2", "")
        ' An empty result leaves the button's design-time caption in place.
        If RACE07DIR <> "" Then Button1.Text = RACE07DIR
        If GTR2DIR <> "" Then Button2.Text = GTR2DIR
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Title = "Get Race 07 Pd"
        OpenFileDialog1.Filter = "Pd.exe(*.exe)|*.exe"
        ' Cleared before showing, so a cancelled dialog leaves it empty and nothing is saved.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            Try
                Button1.Text = OpenFileDialog1.FileName
                ' Saved immediately, so the next load of this form shows the new path.
                SaveSetting("Simbox", "Myini", "DIRRACE07", Button1.Text)
            Catch ex As Exception
                MsgBox("Select a File")
            End Try
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Title = "Get GTR2 Pd"
        OpenFileDialog1.Filter = "Pd.exe(*.exe)|*.exe"
        ' Same reset as in Button1_Click, keeping a cancel from saving the previous choice under
        ' the other key.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName <> "" Then
            Try
                Button2.Text = OpenFileDialog1.FileName
                SaveSetting("Simbox", "Myini", "DIRGTR2", Button2.Text)
            Catch ex As Exception
                MsgBox("Select a File")
            End Try
        End If
    End Sub
End Class
