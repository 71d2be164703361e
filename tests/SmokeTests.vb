Public Class SmokeTests
    <Fact>
    Public Sub FreeModeIsFour()
        Assert.Equal(4, CInt(DC_typesLib.DIVEMODE.DM_FREE))
    End Sub
End Class
