Imports FENRIZA.Court.Business

''' <summary>
''' The sentence of a charge held in a cSentencingInfo: clearing it for the next sentence.
''' </summary>
Public Class SentencingInfoTests

  <Fact>
  Public Sub ClearingASentenceClearsItsSentencingJudge()
    Dim info As New cSentencingInfo()
    info.SentencingJudgeID = 12
    info.JudgeID = 12
    info.FineAmount = 250D

    info.ClearValues()

    Assert.Equal(0, info.SentencingJudgeID)
    Assert.Equal(0D, info.FineAmount)
    Assert.Equal(12, info.JudgeID)
  End Sub

End Class
