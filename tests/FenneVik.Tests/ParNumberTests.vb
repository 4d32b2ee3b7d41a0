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

        ' The number sections are read as "name=number" pairs, each under a section header, and
        ' each section ends at a blank line.
        Params.GetParNumbers(sParFile)

        ' Reading [RTCNumbers] sets bRTCInit.
        Assert.True(Definitionen.sRTCNumber.bRTCInit)
        Assert.Equal(5600S, Definitionen.sRTCNumber.wYear)
        Assert.Equal(5606S, Definitionen.sRTCNumber.wSecond)
        Assert.True(Definitionen.sMVCNumber.bMVCInit)
        ' lDeliveryBegin is an array: 5500 lands in slot 0, and its UBound is 1.
        Assert.Equal(5500, Definitionen.sMVCNumber.lDeliveryBegin(0))
        Assert.Equal(1, UBound(Definitionen.sMVCNumber.lDeliveryBegin))
        Assert.Equal(5520, Definitionen.sMVCNumber.lCylBankA)
        ' The file has no VCP number section, so bVCPInit stays False.
        Assert.False(Definitionen.sVCPNumber.bVCPInit)
    End Sub

End Class
