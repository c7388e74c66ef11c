''' <summary>
''' Holds one campaign's ID, CID, install flag and start parameters, and turns the install flag from
''' text into a Boolean through GetBoolean when constructed.
''' </summary>
Public Class ExternalCampaignItem
    Public CampaignID As String = ""
    Public CampaignCID As String = ""
    Public CampaignInstall As Boolean = True
    Public CampaignStartParams As String = ""
    Public Sub New(ByVal ThisCampaignID As String, _
                   ByVal ThisCampaignCID As String, _
                   ByVal ThisCampaignInstall As String, _
                   ByVal ThisCampaignStartParams As String)

        CampaignID = ThisCampaignID
        CampaignCID = ThisCampaignCID
        CampaignInstall = GetBoolean(ThisCampaignInstall)
        CampaignStartParams = ThisCampaignStartParams

    End Sub
    Public Shared Function GetBoolean(ByVal s As String) As Boolean
        ' Only "true" in any letter case or exactly "1" gives True, so text such as "yes" or " 1"
        ' gives False.
        If LCase(s) = "true" Or s = "1" Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
