Imports WindowsApplication1

<Collection("program")>
Public Class StartupTests
    Private ReadOnly p As ProgramFixture

    Public Sub New(p As ProgramFixture)
        Me.p = p
    End Sub

    <Fact>
    Public Sub StartShowsTheMainWindowWithItsPanelsAndTheCameraWindow()
        Assert.True(p.OnUI(Function() p.Main.PaTransport.Parent Is p.Main AndAlso p.Main.ObRecord.Parent Is p.Main.PaTransport AndAlso p.Main.RcGammaRed.Parent Is p.Main.Label2.Parent))
        Assert.True(p.OnUI(Function() p.Main.Camviewer.Visible AndAlso p.Main.ObS8.ShowSelectedState AndAlso p.Main.RcFPS.LabelText = "18 FPS"))
    End Sub
End Class
