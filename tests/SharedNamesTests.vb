''' <summary>
''' The shared names' jobs: the required-files check, the start-with-the-system items, and the
''' message form.
''' </summary>
Public Class SharedNamesTests
    Inherits ProgramTest

    <Fact>
    Public Sub AMissingProgramFileIsNamedInFrmErrorAndTheProgramCloses()
        Dim required As String = Path.Combine(Application.StartupPath, "am.JPG")
        File.Move(required, required & ".away")
        Try
            Program.Start()
            Assert.True(WaitFor(Function() Ui(Function() Application.OpenForms.OfType(Of FrmError)().Any())))
            Ui(Sub()
                   Dim f As FrmError = Application.OpenForms.OfType(Of FrmError)().First()
                   Assert.Equal(ResStrings.AlertF00 & "\am.JPG", f.lblErrorText.Text)
                   Assert.NotNull(f.PictureBox1.Image)
                   f.btnOK.PerformClick()
               End Sub)
            Assert.True(Program.Ended())
        Finally
            File.Move(required & ".away", required)
        End Try
    End Sub

    <Fact>
    Public Sub TheStartWithTheSystemItemsWriteAndRemoveTheRunValue()
        ' Windows always has the Run key; a fresh Mono registry does not. The value is named after
        ' the program's product.
        Using run As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(REG_EXE_STARTUP_KEY2)
            Program.Start()
            Ui(Sub() Main.EnabledToolStripMenuItem.PerformClick())
            Assert.Equal(Application.ExecutablePath, run.GetValue("AlarmStickies2"))
            Ui(Sub() Main.DisabledToolStripMenuItem.PerformClick())
            Assert.Null(run.GetValue("AlarmStickies2"))
            Assert.True(Ui(Function() Main.DisabledToolStripMenuItem.Checked AndAlso Not Main.EnabledToolStripMenuItem.Checked))
            Ui(Sub() Main.EsciToolStripMenuItem.PerformClick())
            Assert.True(Program.Ended())
        End Using
    End Sub

End Class
