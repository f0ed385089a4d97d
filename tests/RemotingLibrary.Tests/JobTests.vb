Imports Renlarex.OfficeLine.Engine
Imports RemotingLibrary

''' <summary>
''' PriveTor's database jobs, begun where the licence check ends (see BehindLicenceCheck), through 003's handlers as
''' PriveTor joins them, on the SQL Server and multi-user service stand-ins with the shipped database scripts.
''' </summary>
<Collection("ERP")>
Public Class JobTests
    Private ReadOnly _erp As StandIns

    Public Sub New(erp As StandIns)
        _erp = erp
    End Sub

    ''' <summary>A handler of the jobs, logged in behind the licence check with the shipped login.</summary>
    Private Function LoggedIn() As sageOLApplicationHandler
        Dim core As New sageOLApplicationHandler()
        BehindLicenceCheck.LogIn(core.LoginHandler, BehindLicenceCheck.OpenMandant("OLDemo", "pdm", "", 1))
        Return core
    End Function

    <Fact>
    Public Sub Smoke()
        _erp.Settings()
        Dim core = LoggedIn()
        Assert.Equal(1S, core.LoginHandler.Mandant.Id)
        core.LoginHandler.Logout()
    End Sub
End Class
