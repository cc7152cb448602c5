' Checks that CXTabControl selects each page as it is added, and that setting SelectedIndex moves
' Selected and Visible from one page to the other and raises SelectedIndexChanged.
Imports System.Windows.Forms
Imports VelreLor.Windows.Controls.TabControl
Imports Xunit

Public Class CXTabControlTests

    <Fact>
    Public Sub AddsPagesAndSelectsThem()
        Using form As New Form()
            Dim tabs As New CXTabControl()
            form.Controls.Add(tabs)
            ' The form is shown so the controls get handles. Visible reads False for any control
            ' whose parent form is not shown.
            form.Show()
            Dim changes As Integer = 0
            AddHandler tabs.SelectedIndexChanged, Sub(s, e) changes += 1

            Dim first As New CXTabPage() With {.Text = "General"}
            Dim second As New CXTabPage() With {.Text = "Details"}
            tabs.TabPages.Add(first)
            tabs.TabPages.Add(second)

            ' A page that is added becomes the selected one.
            Assert.Equal(2, tabs.TabPages.Count)
            Assert.Equal(1, tabs.SelectedIndex)
            Assert.Same(tabs, second.TabControl)
            Assert.True(second.Selected)

            tabs.SelectedIndex = 0
            Assert.Equal(0, tabs.SelectedIndex)
            Assert.True(first.Selected)
            Assert.False(second.Selected)
            Assert.True(first.Visible)
            Assert.False(second.Visible)
            ' The count is three: one change for each of the two Adds, plus the explicit switch
            ' back to index 0.
            Assert.Equal(3, changes)
        End Using
    End Sub

End Class
