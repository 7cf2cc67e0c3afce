Module Module1
    ''' <summary>
    ''' The trailing As clause types every listed name, so each starts as Nothing, not text.
    ''' </summary>
    Public updz, cbkg, cbag, phb, pfnw, zckg, pskg, cnhp, tsyy, gbdtnm, xbkg, dqbh, _
    webts As String
    Public lekg, jmkg, cgg, zxbh, jbbh, hlbh, webh As Long
    Public ncw, wcn As Boolean
    Public jy, mcw, upzc, rpkg, ymkg, CTP, kia, mgg, ngg, mgtc, mgbx, _
    mygm, adgx, tbdp, WJJTS, RB1, RB2, RB3, RB4, RB5, RB6, _
    CB1, CK1, CK2, CK3, CK4 As String
    Public TX1, TX2, TX3, TX4, TX5, TX6, TX7, TX8, TY1, TY2, TY3, TY4, TY5, TT As Object
End Module
