Imports PRIDARIX.CyriVik.Common
Imports Xunit

Public Class BasicHelperTests
    ' The AE import (PRIDARIX > Import AE file) reads the order number from the file's bare name,
    ' Options > Change logo the name of a chosen file's path.
    <Fact>
    Public Sub GetPureFileNameGivesTheNameOfABareNameAndOfAPath()
        Assert.Equal("70001.AE", BasicHelper.GetPureFileName("70001.AE"))
        Assert.Equal("logo.png", BasicHelper.GetPureFileName("C:\Users\me\logo.png"))
    End Sub

    ' Copying positions and the Excel plan leave out the features that are never copied: BA, SA, SW,
    ' SAT2 and RD2 with any value, SAT only with a value of its list.
    <Fact>
    Public Sub AFeatureIsIllegalOnlyByItsOwnNameAndValueList()
        Assert.True(BasicHelper.CheckIllegalFeatures("SA", "1"))
        Assert.True(BasicHelper.CheckIllegalFeatures("SAT", "AX"))
        Assert.False(BasicHelper.CheckIllegalFeatures("SAT", "1M"))
        Assert.False(BasicHelper.CheckIllegalFeatures("_Frontseite", "AX"))
    End Sub

    ' Summary > Hide columns keeps each chosen column once, also one whose name ends like another's.
    <Fact>
    Public Sub RemovingDoubleEntriesKeepsAnEntryThatEndsLikeAnother()
        Assert.Equal("12,2,", BasicHelper.RemoveDoubleEntrysFromString("12,2,12"))
    End Sub
End Class
