''' <summary>
''' Checks that ExternalCampaignItem keeps its id, cid and start parameters, and that its install
''' flag and GetBoolean accept only "true" in any case or "1", while a leading space, "yes" or
''' Nothing give False.
''' </summary>
Public Class ExternalCampaignItemTests
    <Fact>
    Public Sub InstallFlagIsTrueOnlyForTrueInAnyCaseOrOne()
        Dim item As New ExternalCampaignItem("id7", "cid9", "TRUE", "/S")
        Assert.Equal({"id7", "cid9", "/S"}, {item.CampaignID, item.CampaignCID, item.CampaignStartParams})
        Assert.True(item.CampaignInstall)
        Assert.True(New ExternalCampaignItem("", "", "1", "").CampaignInstall)
        Assert.False(New ExternalCampaignItem("", "", " true", "").CampaignInstall)
        Assert.False(New ExternalCampaignItem("", "", "yes", "").CampaignInstall)
        Assert.False(ExternalCampaignItem.GetBoolean(Nothing))
    End Sub
End Class
