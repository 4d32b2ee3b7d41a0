Imports FenneVik

Public Class DashboardTests

    <Fact>
    Public Sub ChangedValueOnADashboardPageReachesTheDashboard()
        ' Hardware=2 and the single parameter 2100 are the only list MakeParamClass has to build
        ' Params.sParamClass from.
        Params.GetParamList({"[Unit]", "Hardware=2", "", "[ParameterList]", "2100;Rated speed;rpm;0;2;0;4000;0;4000;0;1500", ""})
        Params.MakeParamClass()
        ' Registering 2100 on page1 is what makes a change of 2100 count as a change on an active
        ' dashboard page.
        Params.sParamClass.ActivePageParametersAdd("page1", New HwParameters.ParameterLight With {.lNumber = 2100})
        WinDashboard.Dashboard.Global.MainParameters = Params.sParamClass
        Dim oReached As HwParameters.Parameter = Nothing
        ' Replaces the drawing step with a capture; the string argument is ignored.
        Params.sParamClass.ParameterToDashboard = Sub(p, s) oReached = p

        modDashboard.frmDash_ConnectionStatusChange(Kommunikation.eCommStatus.eParamsChanged, 2100)

        Assert.NotNull(oReached)
        Assert.Equal(2100, oReached.lNumber)
        ' The parameter delivered carries possible values, not just the bare number registered on
        ' page1.
        Assert.NotNull(oReached.ParPossibleValues)
    End Sub

End Class
