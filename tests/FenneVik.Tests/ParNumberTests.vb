Imports FenneVik

Public Class ParNumberTests

    <Fact>
    Public Sub ParNumberSectionsOfTheParFileFillTheTables()
        Dim sParFile() As String = {
            "[Unit]",
            "Hardware=2",
            "",
            "[RTCNumbers]",
            "wYear=5600",
            "wSecond=5606",
            "",
            "[MVCNumbers]",
            "lDeliveryBegin=5500",
            "lCylBankA=5520",
            "",
            "[ErrorMemory]",
            "20;4"}

        Params.GetParNumbers(sParFile)

        Assert.True(Definitionen.sRTCNumber.bRTCInit)
        Assert.Equal(5600S, Definitionen.sRTCNumber.wYear)
        Assert.Equal(5606S, Definitionen.sRTCNumber.wSecond)
        Assert.True(Definitionen.sMVCNumber.bMVCInit)
        Assert.Equal(5500, Definitionen.sMVCNumber.lDeliveryBegin(0))
        Assert.Equal(1, UBound(Definitionen.sMVCNumber.lDeliveryBegin))
        Assert.Equal(5520, Definitionen.sMVCNumber.lCylBankA)
        Assert.False(Definitionen.sVCPNumber.bVCPInit)
    End Sub

    ''' <summary>"Array.Field=..." in [InOutList] sets the field of each CAN controller of sCanCtrl.</summary>
    <Fact>
    Public Sub InOutListSetsAFieldOfEachCanController()
        Dim sInOut As Definitionen.InOutChannelStruct = Nothing
        sInOut.Initialize()
        Params.GetInOutList({"[InOutList]", "sCanCtrl.lCanBaudrate=23100,23101", ""}, sInOut, 7)

        Assert.Equal(23100, sInOut.sCanCtrl(0).lCanBaudrate)
        Assert.Equal(23101, sInOut.sCanCtrl(1).lCanBaudrate)
        Assert.Equal(0, sInOut.sCanCtrl(2).lCanBaudrate)
    End Sub

End Class
