Imports System.Windows.Forms
Imports WindowsApplication1
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub StartShowsTitleAndDefaults()
        FreshSettings()
        Using f As New Form1
            f.Show()
            Assert.Equal("SIMBOX Connect GTR2,Race 07 Pd and X-Sim Ver R2A Bye Q.Northwind", f.Text)
            ' After FreshSettings these are the values the form shows on its first start; they are
            ' compared as exact strings, so a change of number format also fails them.
            Assert.Equal("11000", Ctl(f, "TextBox4").Text)
            Assert.Equal("1001", Ctl(f, "TextBox6").Text)
            Assert.Equal("200", Ctl(f, "TextBox11").Text)
            Assert.Equal("10", Ctl(f, "TextBox16").Text)
            Assert.Equal("101", Ctl(f, "TextBox17").Text)
            Assert.Equal(New Drawing.Size(490, 466), f.Size)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingSavesWhatWasTypedForTheNextStart()
        FreshSettings()
        Dim f As New Form1
        f.Show()
        Ctl(f, "TextBox3").Text = "7800"
        CType(Ctl(f, "CheckBox24"), CheckBox).Checked = True
        ' f is closed rather than put in a Using block so the form's own closing runs before g is
        ' built, and g must read back 7800 and the tick.
        f.Close()
        Using g As New Form1
            g.Show()
            Assert.Equal("7800", Ctl(g, "TextBox3").Text)
            Assert.True(CType(Ctl(g, "CheckBox24"), CheckBox).Checked)
        End Using
    End Sub
End Class
