Imports System.IO
Imports System.Reflection
Imports Interfaces.NoWin7Support

' Issue 7: validators, reminders, activation.
Public Class ValidatorTests
    Private Shared Function ErrorOf(validator As ValidatorBase, control As Control) As String
        Dim provider = CType(GetType(ValidatorBase).GetField("_errorProvider", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(validator), ErrorProvider)
        Return provider.GetError(control)
    End Function

    <Fact>
    Public Sub GroupEnablesItsControlOnlyWhileAllValidatorsHold()
        Dim existing As String = Path.GetTempFileName()
        Try
            Using form As New Form(), name As New TextBox(), file As New TextBox(), code As New TextBox(), choice As New ComboBox(), ok As New Button()
                choice.Items.AddRange(New Object() {"one", "two"})
                form.Controls.AddRange(New Control() {name, file, code, choice, ok})
                form.CreateControl()
                Dim required As New RequiredTextValidator(name, "name needed")
                Dim fileRule As New FilePathValidator(file, "no such file")
                Dim choiceRule As New ComboBoxValidator(choice, "choose one")
                Dim group As New ValidationGroup()
                For Each rule As ValidatorBase In New ValidatorBase() {required, fileRule, choiceRule}
                    group.AddValidator(rule)
                Next
                group.AddControl(ok)
                Assert.False(ok.Enabled)

                name.Text = "  "
                Assert.Equal("name needed", ErrorOf(required, name))
                name.Text = "user"
                file.Text = existing
                choice.SelectedIndex = 1
                Assert.True(ok.Enabled)
                Assert.Equal("", ErrorOf(required, name))

                file.Text = existing & ".missing"
                Assert.False(ok.Enabled)
                Assert.Equal("no such file", ErrorOf(fileRule, file))

                ' A disabled control's rule counts as holding.
                file.Enabled = False
                Assert.True(ok.Enabled)

                choice.SelectedIndex = -1
                Assert.False(ok.Enabled)
                Assert.Equal("choose one", ErrorOf(choiceRule, choice))
            End Using
        Finally
            File.Delete(existing)
        End Try
    End Sub
End Class
