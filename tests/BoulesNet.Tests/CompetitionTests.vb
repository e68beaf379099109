Imports System.Reflection
Imports BoulesNet

''' <summary>
''' The competition screens FBOULE01 to FBOULE06 and the draw, scoring and ranking rules of mdlBoulesTirages
''' and mdlBoulesScores, on the seed database plus the rows each test adds.
''' </summary>
Public Class CompetitionTests

    <Fact>
    Public Sub FBOULE01_Opens()
        TestSession.Start()
        Dim f As Form = TestSession.OpenScreen("FBOULE01")
        Console.WriteLine(String.Join(" | ", TestSession.Dialogs))
        Assert.IsType(Of FBOULE01)(f)
    End Sub

End Class
