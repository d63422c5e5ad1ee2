''' <summary>
''' Checks that the administrator form keeps its tab control and tree view in step. Selecting a tab
''' selects its node, selecting a node selects its tab, and selecting the parent NodeMain leaves
''' NodeWebInterface selected. A second test checks that each of the OK and Cancel buttons disposes
''' its own form.
''' </summary>
Public Class NavigationTests

    <Fact>
    Public Sub TabsAndNodesFollowEachOther()
        Using form = OpenAdministrator()
            form.TabControlMain.SelectedTab = form.TabPageAuthorization
            Assert.Equal("NodeAuthorization", form.TreeViewMain.SelectedNode.Name)

            form.TreeViewMain.SelectedNode = form.TreeViewMain.Nodes("NodeMain").Nodes("NodeWebInterface")
            Assert.Same(form.TabPageRlmWeb, form.TabControlMain.SelectedTab)

            form.TreeViewMain.SelectedNode = form.TreeViewMain.Nodes("NodeMain")
            Assert.Equal("NodeWebInterface", form.TreeViewMain.SelectedNode.Name)
        End Using
    End Sub

    <Fact>
    Public Sub OkAndCancelCloseTheWindow()
        Using okForm = OpenAdministrator(), cancelForm = OpenAdministrator()
            okForm.ButtonOK.PerformClick()
            cancelForm.ButtonCancel.PerformClick()
            Assert.True(okForm.IsDisposed)
            Assert.True(cancelForm.IsDisposed)
        End Using
    End Sub

End Class
