Option Explicit On

''' <summary>
''' Lists the assemblies loaded by the program (the program itself and what it uses) with their versions.
''' </summary>
Public Class frmLinkedAssemblies
    Inherits Form

    Private lvAssemblies As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    Private btnOK As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "Linked assemblies"
        Size = New Size(500, 400)
        StartPosition = FormStartPosition.CenterParent
        lvAssemblies.Columns.Add("Assembly", 300)
        lvAssemblies.Columns.Add("Version", 150)
        For Each name As Reflection.AssemblyName In AppDomain.CurrentDomain.GetAssemblies().Select(Function(a) a.GetName()).OrderBy(Function(n) n.Name)
            lvAssemblies.Items.Add(name.Name).SubItems.Add(name.Version.ToString)
        Next
        Controls.Add(lvAssemblies)
        Controls.Add(btnOK)
        AcceptButton = btnOK
    End Sub

End Class
