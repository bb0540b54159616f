Imports System.Reflection
Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers
    ' Clears what earlier tests saved under "Simbox", "Myini", so the next Form1 starts from defaults.
    Sub FreshSettings()
        Try
            DeleteSetting("Simbox")
        Catch ex As ArgumentException
        End Try
    End Sub

    Function Ctl(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Function Field(f As Form1, name As String) As Object
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Sub SetField(f As Form1, name As String, value As Object)
        GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, value)
    End Sub
End Module
